''' <summary>
''' 比較関数とハッシュ関数を指定して作成する <see cref="IEqualityComparer(Of T)"/> です。
''' </summary>
Public Class InlineEqualityComparer(Of T)
    Implements IEqualityComparer(Of T)

    ''' <summary>
    ''' Both delegates come from the caller; hashed collections need equal hashes for any two values
    ''' that m_Equals calls equal.
    ''' </summary>
    Private ReadOnly m_Equals As Func(Of T, T, Boolean)
    Private ReadOnly m_GetHashCode As Func(Of T, Integer)

    Public Sub New(ByVal equals As Func(Of T, T, Boolean), ByVal getHashCode As Func(Of T, Integer))
        m_Equals = equals
        m_GetHashCode = getHashCode
    End Sub

    ''' <summary>
    ''' Overloads keeps Object.Equals(Object) separate, and this typed form just forwards to the
    ''' stored delegate.
    ''' </summary>
    Public Overloads Function Equals(ByVal x As T, ByVal y As T) As Boolean Implements IEqualityComparer(Of T).Equals
        Return m_Equals(x, y)
    End Function

    Public Overloads Function GetHashCode(ByVal obj As T) As Integer Implements IEqualityComparer(Of T).GetHashCode
        Return m_GetHashCode(obj)
    End Function
End Class
