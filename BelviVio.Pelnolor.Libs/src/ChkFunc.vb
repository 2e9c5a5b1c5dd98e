' Runs pass/fail checks over WinForms controls and flags the controls involved when a check fails.
' Each checker implements IControlChecker: Check gives the result and SetError marks its controls
' through CtlFunc.SetError. Eval joins the two by calling SetError only after Check returns False.
' EvalCtl, EvalText and EvalCtlRel wrap a delegate in the matching checker and pass it to Eval.
' CheckAll and CheckAny combine checkers, so a whole tree of them can be run with one Eval call.
Imports System.Windows.Forms
''' <summary>チェック関連関数</summary>
''' <summary>
''' Input checks built from IControlChecker objects. Eval runs one and marks the controls it covers
''' when it fails.
''' </summary>
Public NotInheritable Class ChkFunc

#Region "Constructor"

    ''' <summary>
    ''' Private, so the class cannot be instantiated and only its shared members are used.
    ''' </summary>
    Private Sub New()
    End Sub

#End Region ' Constructor

#Region "共通(IControlChecker)"

    ''' <summary>
    ''' Check always runs first and SetError follows only on failure. A passing check therefore
    ''' never clears an error flag set earlier; clearing is left to callers such as
    ''' CtlFunc.ClearChildErrors.
    ''' </summary>
    Public Shared Function Eval(ByVal cc As IControlChecker) As Boolean

        Dim ret As Boolean = cc.Check()
        If Not ret Then cc.SetError()
        Return ret

    End Function

#End Region ' 共通(IControlChecker)

#Region "特化型 → Eval(共通)"

    ''' <summary>
    ''' The delegate receives the typed control itself, so it can read any property of it, not just
    ''' Text.
    ''' </summary>
    Public Shared Function EvalCtl(Of TCtl As {Control})(ByVal ctl As TCtl, ByVal mthd As System.Func(Of TCtl, Boolean)) As Boolean
        Return Eval(New ChkFunc.CheckCtl(Of TCtl)(ctl, mthd))
    End Function

    ''' <summary>
    ''' The delegate sees only the control's Text string, e.g. for a length or format test.
    ''' </summary>
    Public Shared Function EvalText(ByVal ctl As Control, ByVal mthd As System.Func(Of String, Boolean)) As Boolean
        Return Eval(New ChkFunc.CheckText(ctl, mthd))
    End Function

    ''' <summary>
    ''' Both controls go to the delegate together, for rules that compare two inputs. A failure
    ''' flags both controls.
    ''' </summary>
    Public Shared Function EvalCtlRel(Of TCtl1 As {Control}, TCtl2 As {Control})(ByVal ctl1 As TCtl1, ByVal ctl2 As TCtl2, ByVal mthd As System.Func(Of TCtl1, TCtl2, Boolean)) As Boolean
        Return Eval(New ChkFunc.CheckCtlRel(Of TCtl1, TCtl2)(ctl1, ctl2, mthd))
    End Function

#End Region ' 特化型 → Eval(共通)

#Region "ControlChecker処理・実装隠蔽型"

#Region "Interface"

    ''' <summary>
    ''' Eval relies on this contract: Check yields the result, and SetError marks the controls the
    ''' checker covers.
    ''' </summary>
    Public Interface IControlChecker
        Function Check() As Boolean
        Sub SetError()
    End Interface

#End Region ' Interface

    'CheckCtlBase, CheckCtl, CheckText,
    'CheckCtlRel,
    'CheckAll, CheckAny

#Region "Class → IControlChecker"

#Region "CheckCtlBase"
    ''' <summary>
    ''' Base for single-control checkers. It holds the control and supplies the shared Check and
    ''' SetError, so a subclass only has to supply CheckInner.
    ''' </summary>
    Public MustInherit Class CheckCtlBase(Of TCtl As {Control})
        Implements IControlChecker
        Private m_Ctl As TCtl

        Protected Sub New(ByVal ctl_p As TCtl)
            m_Ctl = ctl_p
        End Sub

        ''' <summary>
        ''' A control whose error flag is already set fails at once, without running CheckInner. A
        ''' control flagged by an earlier check therefore fails every later check that goes through
        ''' this base.
        ''' </summary>
        Public Function Check() As Boolean Implements IControlChecker.Check

            'ASSERT: エラー抑止されている場合は、エラーが生じないものとして扱う
            If CtlFunc.IsError(m_Ctl) Then Return False

            ' c.f. MyLibs.vb/MCTLF3/ControlChecker
            Return Me.CheckInner()

        End Function

        ''' <summary>
        ''' Subclass hook that holds the actual rule; it runs only when the control is not already
        ''' in error.
        ''' </summary>
        Protected MustOverride Function CheckInner() As Boolean
        ''' <summary>
        ''' Overridable so a subclass can flag other or more controls; by default only the one
        ''' control is marked.
        ''' </summary>
        Public Overridable Sub SetError() Implements IControlChecker.SetError
            CtlFunc.SetError(m_Ctl, True)
        End Sub

        Protected ReadOnly Property Ctl() As TCtl
            Get
                Return m_Ctl
            End Get
        End Property

    End Class
#End Region 'CheckCtlBase

#Region "CheckCtl"

    Public Class CheckCtl(Of TCtl As {Control})
        Inherits CheckCtlBase(Of TCtl)
        Protected m_Mthd As System.Func(Of TCtl, Boolean)
        Public Sub New(ByVal ctl_p As TCtl, ByVal mthd_p As System.Func(Of TCtl, Boolean))
            MyBase.New(ctl_p)
            m_Mthd = mthd_p
        End Sub

        Protected Overrides Function CheckInner() As Boolean
            Return m_Mthd(Ctl)
        End Function

    End Class

#End Region ' CheckCtl

#Region "CheckText"

    Public Class CheckText
        Inherits CheckCtlBase(Of Control)
        Protected m_Mthd As System.Func(Of String, Boolean)
        Public Sub New(ByVal ctl_p As Control, ByVal mthd_p As System.Func(Of String, Boolean))
            MyBase.new(ctl_p)
            m_Mthd = mthd_p
        End Sub

        Protected Overrides Function CheckInner() As Boolean
            ' Ctl is typed as Control here, so any control with a Text property can be checked.
            Return m_Mthd(Ctl.Text)
        End Function

    End Class

#End Region ' CheckText

#Region "CheckCtlRel"
    Public Class CheckCtlRel(Of TCtl1 As {Control}, TCtl2 As {Control})
        Implements IControlChecker

        Protected m_Ctl1 As TCtl1, m_Ctl2 As TCtl2
        Protected m_Mthd As System.Func(Of TCtl1, TCtl2, Boolean)

        Public Sub New(ByVal ctl1_p As TCtl1, ByVal ctl2_p As TCtl2, ByVal mthd_p As System.Func(Of TCtl1, TCtl2, Boolean))
            m_Ctl1 = ctl1_p
            m_Ctl2 = ctl2_p
            m_Mthd = mthd_p
        End Sub

        ''' <summary>
        ''' Fails without calling the delegate if either control already carries an error flag.
        ''' </summary>
        Public Overridable Function Check() As Boolean Implements IControlChecker.Check

            'ASSERT: エラー抑止されている場合は、エラーが生じないものとして扱う
            If CtlFunc.IsError(m_Ctl1) OrElse CtlFunc.IsError(m_Ctl2) Then Return False

            Return m_Mthd(m_Ctl1, m_Ctl2)

        End Function

        ''' <summary>
        ''' Both controls are flagged, even when only one of them holds the wrong value.
        ''' </summary>
        Public Overridable Sub SetError() Implements IControlChecker.SetError
            CtlFunc.SetError(m_Ctl1, True)
            CtlFunc.SetError(m_Ctl2, True)
        End Sub
    End Class
#End Region ' CheckCtlRel

#Region "CheckAll"
    ''' <summary>
    ''' Logical AND of child checkers.
    ''' </summary>
    Public Class CheckAll
        Implements IControlChecker

        Private m_CCs As IControlChecker()

        Public Sub New(ByVal ParamArray ccs() As IControlChecker)
            ' Rejects an empty list. With no children, Check would return True and SetError would
            ' mark nothing.
            If ccs.Length = 0 Then Throw New System.ArgumentException("IControlCheckerが一つも指定されていません")
            m_CCs = ccs
        End Sub

        ''' <summary>
        ''' Stops at the first failing child, so later children are not run. E.g. with children A, B
        ''' and C where B fails, C's Check is skipped.
        ''' </summary>
        Public Function Check() As Boolean Implements IControlChecker.Check
            For Each cc As IControlChecker In m_CCs
                If Not cc.Check() Then Return False
            Next
            Return True

        End Function

        ''' <summary>
        ''' Flags every child's controls, including children that passed or were never run because
        ''' of the early return in Check.
        ''' </summary>
        Public Sub SetError() Implements IControlChecker.SetError
            For Each cc As IControlChecker In m_CCs
                cc.SetError()
            Next
        End Sub

    End Class
#End Region ' CheckAll

#Region "CheckAny"
    ''' <summary>
    ''' Logical OR of child checkers.
    ''' </summary>
    Public Class CheckAny
        Implements IControlChecker

        Private m_CCs As IControlChecker()

        Public Sub New(ByVal ParamArray ccs() As IControlChecker)
            If ccs.Length = 0 Then Throw New System.ArgumentException("IControlCheckerが一つも指定されていません")
            m_CCs = ccs
        End Sub

        ''' <summary>
        ''' Returns True at the first passing child, so the whole check fails only when every child
        ''' fails.
        ''' </summary>
        Public Function Check() As Boolean Implements IControlChecker.Check
            For Each cc As IControlChecker In m_CCs
                If cc.Check() Then Return True
            Next
            Return False

        End Function

        ''' <summary>
        ''' CheckAny fails only when every child failed, so marking all children here flags exactly
        ''' the controls of the failed checks.
        ''' </summary>
        Public Sub SetError() Implements IControlChecker.SetError
            For Each cc As IControlChecker In m_CCs
                cc.SetError()
            Next
        End Sub

    End Class
#End Region ' CheckAny

#End Region ' Class IControlChecker

#End Region ' ControlChecker処理・実装隠蔽型

End Class
