' Defines two holders for the values written to IDKT output: one for the data itself and one for
' its header record. Both are filled from a key/value DataTable of user settings through
' DataTableHelpers.TKeyValue.GetValue. Office fields come from the SEC_JGYO section, and the
' identification number and UseN2 flag come from SEC_GENERAL. The format version comes from
' PjData's current IDKT format, and the creation time is the moment of construction. Both
' constructors read the same keys, but only the header rejects a zero office number.
Imports BelviVio.Pelnolor.Libs

''' <summary>
''' 出力するIDKTデータの情報
''' </summary>
Public Class IdktDataInfo
    ''' <summary>事業所番号</summary>
    Public Property JgyoNo As Integer
    ''' <summary>
    ''' Each string property below is filled by the DataTable constructor from the SEC_JGYO key of
    ''' the same name, copied unchanged with no trimming or validation.
    ''' </summary>
    Public Property JgyoNameKj As String
    Public Property PostalCode As String
    Public Property AddrKj As String
    Public Property TelNo As String
    Public Property SimeiKj As String
    Public Property DaikouSimeiKj As String
    Public Property JgyoPostalCode As String
    Public Property JgyoAddrKj As String
    Public Property SoufuPostalCode As String
    Public Property SoufuAddrKj As String
    Public Property KetteiSoufuNameKj As String
    Public Property KetteiSoufuPostalCode As String
    Public Property KetteiSoufuAddrKj As String
    Public Property ToiawaseTelNo As String
    Public Property ItakuNameKj As String
    Public Property HoujinNo As String

    ''' <summary>IDKT作成日時</summary>
    Public Property CreateDate As DateTime
    ''' <summary>IDKT書式バージョン番号</summary>
    Public Property FormatVersion As Integer
    ''' <summary>識別番号</summary>
    Public Property IdentNo As Integer
    ''' <summary>
    ''' Parsed from SEC_GENERAL with StrFunc.ToBool rather than from SEC_JGYO.
    ''' </summary>
    Public Property UseN2 As Boolean


    ''' <summary>
    ''' Leaves every property at its type default (Nothing, 0, False or DateTime.MinValue), so the
    ''' caller must assign each value itself.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(dtUsrProp As DataTable)
        ' Read once so CreateDate holds a single local-time instant for this object. A separately
        ' built IdktHeaderInfo takes its own Date.Now and can differ slightly.
        Dim dtNow As Date = Date.Now
        Dim curFormatVersion As Integer = PjData.GetIdktDataFormat_Current().IdktFormatVersion

        ' Passes 0 as the ToNum fallback. Unlike IdktHeaderInfo, a zero office number is kept here
        ' without an error.
        Me.JgyoNo = StrFunc.ToNum(Of Integer)(DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, UserDataDb.Consts.KEY_JgyoNo), 0)
        ' Passes 1 as the fallback, so a missing identification number becomes 1 rather than 0.
        Me.IdentNo = StrFunc.ToNum(Of Integer)(DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_GENERAL, UserDataDb.Consts.KEY_IdentNo), 1)
        Me.FormatVersion = curFormatVersion
        Me.CreateDate = dtNow
        Me.UseN2 = StrFunc.ToBool(DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_GENERAL, UserDataDb.Consts.KEY_UseN2))
        Me.PostalCode = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "PostalCode")
        Me.JgyoNameKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "JgyoNameKj")
        Me.AddrKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "AddrKj")
        Me.TelNo = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "TelNo")
        Me.SimeiKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "SimeiKj")
        Me.DaikouSimeiKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "DaikouSimeiKj")
        Me.JgyoPostalCode = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "JgyoPostalCode")
        Me.JgyoAddrKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "JgyoAddrKj")
        Me.SoufuPostalCode = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "SoufuPostalCode")
        Me.SoufuAddrKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "SoufuAddrKj")
        Me.KetteiSoufuNameKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "KetteiSoufuNameKj")
        Me.KetteiSoufuPostalCode = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "KetteiSoufuPostalCode")
        Me.KetteiSoufuAddrKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "KetteiSoufuAddrKj")
        Me.ToiawaseTelNo = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "ToiawaseTelNo")
        Me.ItakuNameKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "ItakuNameKj")
        Me.HoujinNo = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "HoujinNo")
    End Sub

End Class

''' <summary>
''' ヘッダーレコードの情報
''' </summary>
Public Class IdktHeaderInfo
    ''' <summary>
    ''' Record code stored in RC by the DataTable constructor to mark a header line.
    ''' </summary>
    Public Shared ReadOnly RC_HEADER As String = "H01"

    ''' <summary>
    ''' Set to RC_HEADER by the DataTable constructor; the parameterless constructor leaves it
    ''' Nothing.
    ''' </summary>
    Public Property RC As String
    ''' <summary>事業所番号</summary>
    Public Property JgyoNo As Integer
    ''' <summary>識別番号</summary>
    Public Property IdentNo As Integer
    ''' <summary>IDKT書式バージョン番号</summary>
    Public Property IdktFormatVersion As Integer
    ''' <summary>IDKT作成日時</summary>
    Public Property CreateDate As DateTime
    ''' <summary>明細の総数</summary>
    Public Property TotalCount As Integer
    ''' <summary>
    ''' These strings use the same SEC_JGYO keys as the first six string properties of IdktDataInfo,
    ''' so both objects built from one table carry identical values.
    ''' </summary>
    Public Property UseN2 As Boolean
    Public Property PostalCode As String
    Public Property JgyoNameKj As String
    Public Property AddrKj As String
    Public Property TelNo As String
    Public Property SimeiKj As String
    Public Property DaikouSimeiKj As String


    ''' <summary>
    ''' Leaves RC, JgyoNo and all other properties unset, and skips the zero office number check.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' TotalCount is not assigned here and stays 0 until the caller sets the detail count.
    ''' </summary>
    Public Sub New(dtUsrProp As DataTable)
        Dim dtNow As Date = Date.Now
        Dim curFormatVersion As Integer = PjData.GetIdktDataFormat_Current().IdktFormatVersion

        Me.RC = RC_HEADER
        Me.JgyoNo = StrFunc.ToNum(Of Integer)(DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, UserDataDb.Consts.KEY_JgyoNo), 0)
        ' Checked before any other field is read, so a zero office number throws
        ' InvalidOperationException. Zero results either from the stored value or from the ToNum
        ' fallback, and no header object is returned.
        If Me.JgyoNo = 0 Then
            Throw New System.InvalidOperationException("事業所番号が登録されていません")
        End If
        Me.IdentNo = StrFunc.ToNum(Of Integer)(DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_GENERAL, UserDataDb.Consts.KEY_IdentNo), 1)
        Me.IdktFormatVersion = curFormatVersion
        Me.CreateDate = dtNow
        Me.UseN2 = StrFunc.ToBool(DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_GENERAL, UserDataDb.Consts.KEY_UseN2))
        Me.PostalCode = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "PostalCode")
        Me.JgyoNameKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "JgyoNameKj")
        Me.AddrKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "AddrKj")
        Me.TelNo = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "TelNo")
        Me.SimeiKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "SimeiKj")
        Me.DaikouSimeiKj = DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, "DaikouSimeiKj")
    End Sub

End Class
