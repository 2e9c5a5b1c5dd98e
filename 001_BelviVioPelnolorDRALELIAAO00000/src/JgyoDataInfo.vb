' Builds a flat record of one establishment's details from a key/value settings table. The
' parameterless constructor leaves every property at its default. The DataTable constructor reads
' each value by section and key, converting the number and flag fields. It stamps the current
' format version and the creation time instead of reading them from the table.
Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.Libs.StrFunc

''' <summary>
''' 事業所データ
''' </summary>
Public Class JgyoDataInfo
	Public Property JgyoNo As Integer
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

	''' <summary>
	''' These four differ from the fields above: two come from the general section of the table, and
	''' two are set by the constructor itself.
	''' </summary>
	Public Property CreateDate As DateTime
	Public Property FormatVersion As Integer
	Public Property IdentNo As Integer
	Public Property UseN2 As Boolean

	''' <summary>
	''' Strings stay Nothing, numbers 0, CreateDate the minimum DateTime and UseN2 False until a
	''' caller sets them.
	''' </summary>
	Public Sub New()
	End Sub

	Public Sub New(ByVal dtUsrProp As DataTable)
		' The clock is read once, so CreateDate holds a single point in time.
		Dim nowDt As DateTime = DateTime.Now
		' FormatVersion is never read from the table; it always takes the running program's
		' current format, whatever the stored data held.
		Dim curVersion As Integer = PjData.GetJgyoDataFormat_Current().FormatVersion

		' JgyoNo comes from the establishment section with 0 passed to ToNum, while IdentNo comes
		' from the general section with 1.
		Me.JgyoNo = ToNum(Of Integer)(DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_JGYO, UserDataDb.Consts.KEY_JgyoNo), 0)
		Me.IdentNo = ToNum(Of Integer)(DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_GENERAL, UserDataDb.Consts.KEY_IdentNo), 1)
		Me.FormatVersion = curVersion
		Me.CreateDate = nowDt
		' UseN2 is read from the general section and turned into a Boolean by ToBool.
		Me.UseN2 = ToBool(DataTableHelpers.TKeyValue.GetValue(dtUsrProp, UserDataDb.Consts.SEC_GENERAL, UserDataDb.Consts.KEY_UseN2))

		' The text fields use literal key strings equal to the property names, so renaming a
		' property does not rename its stored key. Values are assigned as returned, with no
		' conversion.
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
