''' <summary>
''' Inventory part kinds (Product.InventoryPartTypeNo) that a production result may be: Material (3)
''' and Product (4), the pair SelectProduct's ProductResult list keeps.
''' </summary>
Public Enum EnumInventoryTypeNo As Byte
    Material = 3
    Product = 4
End Enum
