Imports System.Reflection
Imports System.Reflection.Emit
Imports Xunit

''' <summary>The custom trial balance (CustomReportForm's CustomQuery.CreateNeracaSaldoV2). Its rows come from SQL Server,
''' which cannot run here, so the account kinds its sections read are taken from its compiled body: the kind each of its
''' GetAccount calls is handed, the seventh value loaded before the call.</summary>
Public Class CustomTrialBalanceTests
    <Fact>
    Public Sub EachAssetLiabilityAndEquityKindHasItsSection()
        Dim Codes = GetType(OpCodes).GetFields().Select(Function(f) CType(f.GetValue(Nothing), OpCode)).ToDictionary(Function(o) o.Value)
        Dim GetAccount = GetType(BIS25.CustomQuery).GetMethod("GetAccount", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim IL = GetType(BIS25.CustomQuery).GetMethod("CreateNeracaSaldoV2").GetMethodBody().GetILAsByteArray()
        Dim Loaded As New List(Of Integer?), Kinds As New List(Of Integer)
        Dim i = 0
        Do While i < IL.Length
            Dim Code = Codes(If(IL(i) = &HFE, CShort(IL(i + 1) - 512), CShort(IL(i))))
            i += Code.Size
            If Code = OpCodes.Call AndAlso BitConverter.ToInt32(IL, i) = GetAccount.MetadataToken Then Kinds.Add(Loaded(Loaded.Count - 7).Value)
            If Code.Value >= OpCodes.Ldc_I4_M1.Value AndAlso Code.Value <= OpCodes.Ldc_I4_8.Value Then
                Loaded.Add(Code.Value - OpCodes.Ldc_I4_0.Value)
            ElseIf Code = OpCodes.Ldc_I4_S Then
                Loaded.Add(If(IL(i) > 127, IL(i) - 256, CInt(IL(i))))
            ElseIf Code = OpCodes.Ldc_I4 Then
                Loaded.Add(BitConverter.ToInt32(IL, i))
            Else
                Loaded.Add(Nothing)
            End If
            Select Case Code.OperandType
                Case OperandType.InlineNone
                Case OperandType.ShortInlineBrTarget, OperandType.ShortInlineI, OperandType.ShortInlineVar : i += 1
                Case OperandType.InlineVar : i += 2
                Case OperandType.InlineI8, OperandType.InlineR : i += 8
                Case OperandType.InlineSwitch : i += 4 + 4 * BitConverter.ToInt32(IL, i)
                Case Else : i += 4
            End Select
        Loop
        ' KasBank (1) to Ekuitas (11): the asset, liability and equity kinds of the AccountTypes rows (MasterDefault.sql),
        ' Aktiva Lainnya (7) among them.
        Assert.Equal(Enumerable.Range(1, 11), Kinds.Distinct().OrderBy(Function(k) k))
    End Sub
End Class
