Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BIS25.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property AttachScript() As String
            Get
                Return ResourceManager.GetString("AttachScript", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property close() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("close", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CreateDBScript() As String
            Get
                Return ResourceManager.GetString("CreateDBScript", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CreateNewDatabase() As String
            Get
                Return ResourceManager.GetString("CreateNewDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CreateSPScript() As String
            Get
                Return ResourceManager.GetString("CreateSPScript", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CreateTableScript() As String
            Get
                Return ResourceManager.GetString("CreateTableScript", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DropDatabase() As String
            Get
                Return ResourceManager.GetString("DropDatabase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LicenceValidate() As String
            Get
                Return ResourceManager.GetString("LicenceValidate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MasterDefault() As String
            Get
                Return ResourceManager.GetString("MasterDefault", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property skin() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("skin", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
