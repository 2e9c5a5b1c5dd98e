' Declares part of a designer-generated user form that releases its component container on
' disposal and holds four Boolean constants fixed to False, several read-only Usable fields, a
' maximum column width, a DataTable, a next content type and a nullable edit row ID.
Imports BelviVio.Pelnolor.DRALELIA.AO00000.Controls
Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.Libs.Controls
Imports BelviVio.Pelnolor.Libs.DataAccess
Imports BelviVio.Pelnolor.Libs.UserContents
Imports BelviVio.Pelnolor.Libs.Windows
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
Partial Public Class ListInputForm
    Inherits Controls.UserForm
    Implements ITabSelector

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even when disposing the container throws.
        Try
            ' The container is disposed only on an explicit Dispose call, when disposing is True,
            ' and only if one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

#Region "定数"

    ''' <summary>
    ''' Each of these four flags is a compile-time constant set to False.
    ''' </summary>
    Private Const FD_REGIST__SKIP_ERROR As Boolean = False
    Private Const FD_EXPORTFILE__SKIP_ERROR As Boolean = False
    Private Const FD_EXPORTFILE__UNDELETE_DATA As Boolean = False
    Private Const FD_IMPORTFILE__SKIP_REGIST As Boolean = False

#End Region

#Region "変数"

#Region "-再描画"

    ''' <summary>
    ''' ReadOnly, so these Usable instances can be assigned only at declaration or in a constructor.
    ''' </summary>
    Private ReadOnly UPlayControlEnabled As Usable
    Private ReadOnly UPlayAutoResizeColumns As Usable

    Private ReadOnly UPlayMoveLast As Usable

#End Region

    Private ReadOnly UEscapeDgvFocus As Usable(Of Boolean)
    Private ReadOnly UEscapeDgvEditMode As Usable

    ''' <summary>
    ''' Starts at 0 until something assigns it.
    ''' </summary>
    Private m_MaxColumnWidth As Integer

#End Region

#Region "プロパティ"

#End Region

#Region "フィールド"

    Private _tdkdTable As DataTable

    ''' <summary>
    ''' NextContentType
    ''' </summary>
    Private m_NextContentType As Type

    ''' <summary>（編集制御用）編集モード時の編集行ID
    ''' </summary>
    Private m_EditRowID As Long?

#End Region

End Class
