' Holds the fields of the CSV header line. The parameterless constructor serves GetHeaderCore,
' which fills the fields from a file. The other constructor builds a header for export from the
' user property table and a TdkdSummary, stamping the current format version and the current time.
Imports BelviVio.Pelnolor.Controls
Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.UserContents.DataSpec

Public Class TdkdHeaderInfo
    ''' <summary>
    ''' Record code that marks a header line. Body lines are told apart from it by their first
    ''' field.
    ''' </summary>
    Public Shared ReadOnly RC_HEADER As String = "H01"
    Public Property RC As String
    Public Property JgyoNo As Int32
    Public Property IdentNo As Int32
    Public Property TdkdFormatVersion As Int32
    Public Property CreateDate As DateTime
    Public Property TotalCount As Int32
    Public Property UseN2 As Boolean
    Public Property PostalCode As String
    Public Property JgyoNameKj As String
    Public Property AddrKj As String
    Public Property TelNo As String
    Public Property SimeiKj As String
    Public Property DaikouSimeiKj As String

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Throws when the office number is missing or not numeric, since either parses to 0. IdentNo
    ''' falls back to 1 in the same cases.
    ''' </summary>
    Public Sub New(dtUsrProp As DataTable, summary_p As TdkdSummary)
        Dim hd = Now
        Dim fv = PjData.GetTdkdDataFormat_Current().TdkdFormatVersion

        Me.RC = RC_HEADER
        Me.JgyoNo = StrFunc.ToNum(DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, UserDataDb.Consts.KEY_JgyoNo), 0)
        If Me.JgyoNo = 0 Then
            Throw New InvalidOperationException("事業所番号が登録されていません")
        End If
        Me.IdentNo = StrFunc.ToNum(DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_GENERAL, UserDataDb.Consts.KEY_IdentNo), 1)
        Me.TdkdFormatVersion = fv
        Me.CreateDate = hd
        ' TotalCount is the sum of the summary's per-record-code counts.
        Me.TotalCount = summary_p.TotalCount
        Me.UseN2 = StrFunc.ToBool(DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_GENERAL, UserDataDb.Consts.KEY_UseN2))

        Me.PostalCode = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "PostalCode")
        Me.JgyoNameKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "JgyoNameKj")
        Me.AddrKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "AddrKj")
        Me.TelNo = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "TelNo")
        Me.SimeiKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "SimeiKj")
        Me.DaikouSimeiKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "DaikouSimeiKj")
    End Sub
End Class
