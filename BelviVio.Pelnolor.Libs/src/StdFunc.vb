''' <summary>
''' Holds only shared helpers, and the private constructor keeps it from being created.
''' </summary>
Public NotInheritable Class StdFunc
#Region "Constructor"
  Private Sub New()
    ' Do nothing.
  End Sub
#End Region

#Region "Methods"
#Region "共通関数"
  ''' <summary>
  ''' 数値型であることを示します。
  ''' </summary>
  ''' <param name="tp">対象型。</param>
  ''' <returns>数値型の場合<c>True</c></returns>
  Public Shared Function IsNumType(ByVal tp As Type) As Boolean
    ' GetTypeCode returns Empty for Nothing and Object for Nullable types, so both give False. An
    ' enum reports its underlying integer code and counts as numeric. Char and Boolean are
    ' excluded.
    Select Case System.Type.GetTypeCode(tp)
      Case TypeCode.SByte, TypeCode.Byte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
        Return True
    End Select
    Return False
  End Function

  ''' <summary>
  ''' 整数型であることを示します。
  ''' </summary>
  ''' <param name="tp">対象型。</param>
  ''' <returns>整数型の場合<c>True</c></returns>
  Public Shared Function IsNumIntegerType(ByVal tp As Type) As Boolean
    ' The same rules as IsNumType apply, with Single, Double and Decimal left out.
    Select Case System.Type.GetTypeCode(tp)
      Case TypeCode.SByte, TypeCode.Byte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64
        Return True
    End Select
    Return False
  End Function

  ''' <summary>
  ''' <see cref="System.Convert.ChangeType(Object, Type)"/>を呼び出し、その結果を返します。
  ''' 発生した例外を無視します。
  ''' </summary>
  ''' <param name="value">対象オブジェクト。</param>
  ''' <param name="conversionType">変換する型。</param>
  ''' <param name="result">変換された結果。</param>
  ''' <returns>成功時は<c>True</c>、失敗時は<c>False</c>を返します。</returns>
  Public Shared Function TryChangeType(ByVal value As [Object], ByVal conversionType As Type, <System.Runtime.InteropServices.Out()> ByRef result As [Object]) As Boolean
    Try
      ' On failure, result is not assigned and keeps the value the caller passed in. Every
      ' exception type maps to False.
      result = Convert.ChangeType(value, conversionType)
      Return True
    Catch ex As Exception
      Return False
    End Try
  End Function

  ''' <summary>
  ''' 値型を<see cref="System.Nullable(Of T)"/>型に変換するメソッドです。
  ''' </summary>
  ''' <typeparam name="T">変換対象となるオブジェクト型。</typeparam>
  ''' <param name="value">対象オブジェクト。</param>
  ''' <returns>変換された結果。値が<c>Nothing</c>の場合<c>Nothing</c>を返します。</returns>
  Public Shared Function ToNullable(Of T As Structure)(ByVal value As [Object]) As T?
    If value Is Nothing Then
      Return Nothing
    End If

    ' A boxed T? is boxed as T or as Nothing, so the T test does the work. No widening is done: a
    ' boxed Integer asked for as Long throws InvalidCastException.
    If TypeOf value Is T? OrElse TypeOf value Is T Then
      Return CType(value, T?)
    Else
      Throw New InvalidCastException()
    End If
  End Function

  ''' <summary>
  ''' 降順に <paramref name="last" /> から始まる連続した整数値を生成します。
  ''' 指定された整数の数の降順で開始し、数が <paramref name="count" /> から始まる
  ''' </summary>
  ''' <returns>指定した範囲で開始する降順の整数の <see cref="T:System.Collections.Generic.IEnumerable`1" />。</returns>
  ''' <param name="last">
  ''' <see cref="IEnumerable(Of Integer)"/>内で生成される最後の整数。 
  ''' </param>
  ''' <param name="count">生成する整数の数。</param>
  ''' <exception cref="T:System.ArgumentOutOfRangeException">
  ''' <paramref name="last" /> + <paramref name="count" />	は 2,147,483,647 より大きくなります。
  ''' </exception>
  ''' <exception cref="T:System.ArgumentOutOfRangeException">
  ''' <paramref name="count" /> は 0 より小さくなります。
  ''' </exception>
  Public Shared Function RangeDesc(last As Integer, count As Integer) As IEnumerable(Of Integer)
    Dim start As Integer = count
    ' Enumerable.Range checks count and the upper bound at call time, while the Select runs
    ' lazily. Each value is last + count - 1 - (i - last), so last 0 with count 3 gives 2, 1, 0.
    Return Enumerable.Range(last, count).Select(Function(i) last + (start - 1) - (i - last))
  End Function
#End Region
#End Region
End Class
