Namespace Controls
    ''' <summary>
    ''' コントロールの状態（保留・エラー・ハイライト）を保持し、変更をイベントで通知します。
    ''' </summary>
    Public Class DfcController
        Implements IPelnolorCtlDfcController

        ''' <summary>
        ''' Initially nothing is held, there is no error, and the focus highlight is shown.
        ''' </summary>
        Private m_IsDfcHold As Boolean = False
        Private m_IsDfcError As Boolean = False
        Private m_ShowHilight As Boolean = True

        ''' <summary>保留状態が設定されたときに発生します。</summary>
        Public Event SetHold As EventHandler
        ''' <summary>保留状態が解除されたときに発生します。</summary>
        Public Event SetUnhold As EventHandler
        ''' <summary>表示色の更新が必要なときに発生します。</summary>
        Public Event RefreshColor As EventHandler

        Public Property IsDfcHold() As Boolean Implements IPelnolorCtlDfcController.IsDfcHold
            Get
                Return m_IsDfcHold
            End Get
            Set(ByVal value As Boolean)
                ' No check for an unchanged value is made, so every assignment raises SetHold or
                ' SetUnhold and then RefreshColor. Listeners see the new value, because it is
                ' stored first.
                m_IsDfcHold = value
                If value Then
                    RaiseEvent SetHold(Me, EventArgs.Empty)
                Else
                    RaiseEvent SetUnhold(Me, EventArgs.Empty)
                End If
                RaiseEvent RefreshColor(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property IsDfcError() As Boolean Implements IPelnolorCtlDfcController.IsDfcError
            Get
                Return m_IsDfcError
            End Get
            Set(ByVal value As Boolean)
                ' Setting the same value raises nothing.
                If m_IsDfcError = value Then Return
                m_IsDfcError = value
                RaiseEvent RefreshColor(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ShowHilight() As Boolean Implements IPelnolorCtlDfcController.ShowHilight
            Get
                Return m_ShowHilight
            End Get
            Set(ByVal value As Boolean)
                ' As with IsDfcError, RefreshColor is raised only on a real change.
                If m_ShowHilight = value Then Return
                m_ShowHilight = value
                RaiseEvent RefreshColor(Me, EventArgs.Empty)
            End Set
        End Property
    End Class
End Namespace
