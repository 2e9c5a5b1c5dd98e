' Base user control for content hosted in a main form, with typed access to that form and its
' message controller. Message never returns Nothing. When the parent form is not an IMainForm or
' has no controller, each access returns a new DummyHMessageController.
Imports System.ComponentModel
Imports BelviVio.Pelnolor.Libs
Imports BelviVio.Pelnolor.Libs.UserContents

Namespace Controls

    <ToolboxBitmap(GetType(UserControl))>
    <ToolboxItem(False)>
    Public Class UserForm
        Inherits UfContent

        ''' <summary>
        ''' タイプ セーフなメイン フォーム
        ''' </summary>
        <Browsable(False)>
        <[ReadOnly](True)>
        Public ReadOnly Property MainForm As IMainForm
            Get
                ' Returns Nothing when there is no parent form or it does not implement IMainForm.
                Return TryCast(Me.ParentForm, IMainForm)
            End Get
        End Property

        ''' <summary>
        ''' IHMessageController オジェクトを取得します。
        ''' </summary>
        <Browsable(False)>
        <[ReadOnly](True)>
        Public ReadOnly Property Message As IHMessageController
            Get
                Dim mf As IMainForm = Me.MainForm
                Dim rtn As IHMessageController = If(mf IsNot Nothing, mf.Message, Nothing)
                If rtn Is Nothing Then rtn = New DummyHMessageController()
                Return rtn
            End Get
        End Property
    End Class

End Namespace
