' Extension methods over IEnumerable(Of T) for indexed iteration, fixed-size chunking with or
' without padding, pairing a sequence with a condition sequence to filter or split it, index
' helpers, a full outer join and cancellation checks. Several public methods check arguments, then
' hand off to a private iterator so the errors surface at call time. ZipWhere and SplitBySeq walk
' a second enumerator by hand next to the main loop, and the position of that enumerator is the
' state that decides each result. Most results are lazy, but FullOuterJoin builds its lookups as
' soon as it is called.
Option Explicit On
Option Strict On
Option Infer Off
Imports System
Imports System.Collections.Generic
Imports System.Runtime.CompilerServices

Imports System.Threading

''' <summary>
''' IEnumerable 拡張クラス。
''' </summary>
''' <remarks></remarks>
Public Module Extension_IEnumerable

#Region " ForEach "

    ''' <summary>
    ''' シーケンス内の要素を反復処理します。
    ''' </summary>
    ''' <typeparam name="T">シーケンスする要素の型。</typeparam>
    ''' <param name="source">処理するシーケンス。</param>
    ''' <param name="action">各要素に対して実行するデリゲート。</param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub ForEach(Of T)(ByVal source As IEnumerable(Of T), ByVal action As Action(Of T))
        ' The Using block disposes the enumerator even when the action throws partway through, and
        ' the elements are processed in enumeration order.
        Using e As IEnumerator(Of T) = source.GetEnumerator()
            Do While e.MoveNext()
                action(e.Current)
            Loop
        End Using
    End Sub

    ''' <summary>
    ''' シーケンス内の要素を反復処理します。
    ''' </summary>
    ''' <typeparam name="T">シーケンスする要素の型。</typeparam>
    ''' <param name="source">処理するシーケンス。</param>
    ''' <param name="action">各要素に対して実行するデリゲート。</param>
    ''' <remarks></remarks>
    <Extension()>
    Public Sub ForEach(Of T)(ByVal source As IEnumerable(Of T), ByVal action As Action(Of T, Integer))
        ' The index is zero-based and counts the elements handed to the action, so the third
        ' element gets 2.
        Dim index As Integer = 0
        Using e As IEnumerator(Of T) = source.GetEnumerator()
            Do While e.MoveNext()
                action(e.Current, index)
                index += 1
            Loop
        End Using
    End Sub

#End Region

#Region " BufferWithPadding "

    ''' <summary>
    ''' シーケンス内の次の指定された数の要素で構成されるシーケンスを返します。
    ''' </summary>
    ''' <typeparam name="T">シーケンスする要素の型。</typeparam>
    ''' <param name="source">処理するシーケンス。</param>
    ''' <param name="count">バッファ内の要素数。</param>
    ''' <remarks></remarks>
    <Extension()>
    Public Function Buffer(Of T)(ByVal source As IEnumerable(Of T), ByVal count As Integer) As IEnumerable(Of IEnumerable(Of T))
        ' The checks sit outside the iterator because an Iterator function runs no code until the
        ' first MoveNext, so a bad argument would otherwise go unnoticed until enumeration.
        If source Is Nothing Then Throw New ArgumentNullException("source")
        If count <= 0 Then Throw New ArgumentOutOfRangeException("count")
        Return BufferCore(source, count)
    End Function

    ''' <summary>
    ''' シーケンス内の次の指定された数の要素で構成されるシーケンスを返します。
    ''' </summary>
    ''' <typeparam name="T">シーケンスする要素の型。</typeparam>
    ''' <param name="source">処理するシーケンス。</param>
    ''' <param name="count">バッファ内の要素数。</param>
    ''' <param name="paddingValue">整数でなかった場合この値で埋めます。この値が処理するシーケンスの戻り値（最後の要素など）だった場合、要素不足な可能性がある事に注意してください。</param>
    ''' <remarks></remarks>
    <Extension()>
    Public Function BufferWithPadding(Of T)(ByVal source As IEnumerable(Of T), ByVal count As Integer,
                                Optional ByVal paddingValue As T = Nothing) As IEnumerable(Of IEnumerable(Of T))
        ' The same split as Buffer, so a null source or a count of zero or less throws immediately
        ' rather than when the result is enumerated.
        If source Is Nothing Then Throw New ArgumentNullException("source")
        If count <= 0 Then Throw New ArgumentOutOfRangeException("count")
        Return BufferWithPaddingCore(source, count, paddingValue)
    End Function

    Private Iterator Function BufferCore(Of T)(ByVal source As IEnumerable(Of T), ByVal count As Integer) As IEnumerable(Of IEnumerable(Of T))
        ' The list is pre-sized to count because it never grows beyond that before it is yielded.
        Dim chunk As New List(Of T)(count)
        For Each item As T In source
            chunk.Add(item)
            If chunk.Count >= count Then
                Yield chunk
                ' A new list replaces the yielded one rather than clearing it, so a chunk the
                ' caller still holds is not emptied or overwritten. For example, count 3 over 1..7
                ' yields [1,2,3], [4,5,6] and [7].
                chunk = New List(Of T)(count)
            End If
        Next
        ' The trailing partial chunk is yielded short, without padding, and an empty source yields
        ' no chunks at all.
        If chunk.Count > 0 Then Yield chunk
    End Function
    ''' <summary>
    ''' バッファリング時に、指定されたパディング値で埋める処理
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="source"></param>
    ''' <param name="count"></param>
    ''' <param name="paddingValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Iterator Function BufferWithPaddingCore(Of T)(ByVal source As IEnumerable(Of T), ByVal count As Integer,
                                                          ByVal paddingValue As T) As IEnumerable(Of IEnumerable(Of T))
        ' The array bound is count - 1, so the array holds exactly count slots, and chunkIndex is
        ' the next slot to fill.
        Dim chunk(count - 1) As T
        Dim chunkIndex As Integer = 0
        For Each item As T In source
            chunk(chunkIndex) = item
            chunkIndex += 1
            If chunkIndex = count Then
                Yield chunk
                chunkIndex = 0
                ' ReDim allocates a fresh array, so arrays already yielded keep their contents,
                ' while chunkIndex goes back to 0 for the next chunk.
                ReDim chunk(count - 1)
            End If
        Next
        If chunkIndex > 0 Then
            ' chunkIndex doubles as the loop variable, so the fill starts at the first unused
            ' slot. For example, count 3 over 1..7 ends with [7, pad, pad], and the padding is
            ' Nothing, that is default(T), when the caller passes none.
            For chunkIndex = chunkIndex To count - 1
                chunk(chunkIndex) = paddingValue
            Next
            Yield chunk
        End If
    End Function
#End Region

#Region " ZipWhere "

    ''' <summary>
    ''' 一つのシーケンスともう一方のシーケンスの各要素がターゲットの状態と一致するならば
    ''' それに対応する要素の値の組み合わせを生成します。条件に対して要素の値を射影して返します。
    ''' </summary>
    ''' <typeparam name="TSource"></typeparam>
    ''' <typeparam name="TCondSeq"></typeparam>
    ''' <param name="source"></param>
    ''' <param name="condSeq"></param>
    ''' <param name="condition"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Iterator Function ZipWhere(Of TSource, TCondSeq)(ByVal source As IEnumerable(Of TSource),
                                             ByVal condSeq As IEnumerable(Of TCondSeq),
                                             ByVal condition As Func(Of TSource, TCondSeq, Boolean)) As IEnumerable(Of TSource)
        ' The condition sequence is stepped by hand in lockstep with source, one condition element
        ' for each source element tested.
        Using right As IEnumerator(Of TCondSeq) = condSeq.GetEnumerator()
            Dim reachEndOfCondSeq As Boolean = Not right.MoveNext()
            ' An empty condition sequence yields nothing at all.
            If reachEndOfCondSeq Then Return

            ' TakeWhile reads the same captured flag that the Where lambda sets, so the source
            ' stops being pulled once the conditions run out. Source elements beyond the length of
            ' condSeq are never tested or returned.
            For Each l As TSource In source.TakeWhile(Function(v As TSource) Not reachEndOfCondSeq).Where(Function(v As TSource)
                                                      Dim result As Boolean = condition(v, right.Current)
                                                      ' The condition enumerator advances after every
                                                      ' test, match or not, so source a,b,c against
                                                      ' conditions x,y tests a with x and b with y, and
                                                      ' never reaches c.
                                                      reachEndOfCondSeq = Not right.MoveNext()
                                                      Return result
                                                  End Function)
                Yield l
                ' Without this exit, a match on the last condition element would leave the loop
                ' asking TakeWhile for one more source element, which is then pulled and dropped.
                If reachEndOfCondSeq Then Exit For
            Next
        End Using

    End Function

#End Region

#Region " Indexed "

    ''' <summary>
    ''' Indexedした場合用返戻値
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <remarks></remarks>
    Public Class IndexedItem(Of T)
        ''' <summary>
        ''' 要素
        ''' </summary>
        ''' <remarks></remarks>
        Private m_Element As T
        ''' <summary>
        ''' 要素に対応するIndex
        ''' </summary>
        ''' <remarks></remarks>
        Private m_Index As Integer

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="element_p"></param>
        ''' <param name="index_p"></param>
        ''' <remarks></remarks>
        Public Sub New(element_p As T, index_p As Integer)
            ' Both values are set only here, so an IndexedItem never changes after construction.
            m_Element = element_p
            m_Index = index_p

        End Sub

        ''' <summary>
        ''' 要素
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Element As T
            Get
                Return m_Element
            End Get
        End Property

        ''' <summary>
        ''' 要素に対応するIndex
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Index As Integer
            Get
                Return m_Index
            End Get
        End Property

    End Class

    ''' <summary>
    ''' シーケンスとそのインデックスの組み合わせ用クラスを返す。
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function Indexed(Of T)(ByVal source As IEnumerable(Of T)) As IEnumerable(Of IndexedItem(Of T))
        If source Is Nothing Then Throw New ArgumentNullException("source")
        ' Select with an index numbers the elements from zero as they are enumerated, and the
        ' wrapping stays lazy.
        Return source.Select(Function(x, i) New IndexedItem(Of T)(x, i))
    End Function

    ''' <summary>
    ''' シーケンスで条件を満たす要素を持つインデックス一覧を返す
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="source"></param>
    ''' <param name="predicate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function WhereIndexes(Of T)(ByVal source As IEnumerable(Of T),
                                                ByVal predicate As Func(Of T, Boolean)) As IEnumerable(Of Integer)
        If source Is Nothing Then Throw New ArgumentNullException("source")
        If predicate Is Nothing Then Throw New ArgumentNullException("predicate")
        ' A miss maps to -1 and is filtered out, which works because real indexes from Select are
        ' never negative. For example, [5,8,2] with the predicate x > 4 gives 0 and 1.
        Return source.Select(Function(item, idx) If(predicate(item), idx, -1)).Where(Function(idx) idx >= 0)
    End Function
#End Region

#Region " WhereRangeItems "

    ''' <summary>
    ''' シーケンスで指定された範囲に含まれる要素を返します。
    ''' </summary>
    ''' <typeparam name="T">シーケンスする要素の型。</typeparam>
    ''' <param name="source">処理するシーケンス。</param>
    ''' <param name="start">範囲の開始インデックス。</param>
    ''' <param name="count">範囲に含める要素数。</param>
    ''' <remarks></remarks>
    <Extension()>
    Public Function RangeItems(Of T)(ByVal source As IEnumerable(Of T), ByVal start As Integer, ByVal count As Integer) As IEnumerable(Of T)
        If source Is Nothing Then Throw New ArgumentNullException("source")
        ' The start and count checks run at call time, while Skip and Take below stay lazy.
        If start < 0 Then Throw New ArgumentOutOfRangeException("start が 0 未満です。")
        If count < 0 Then Throw New ArgumentOutOfRangeException("count が 0 未満です。")
        ' A start past the end gives an empty result, and a count that runs past the end just
        ' returns what remains.
        Return source.Skip(start).Take(count)
    End Function

#End Region

#Region " FullOuterJoin "

    ''' <summary>
    ''' 2つのシーケンスの要素を、指定した条件としてJOINします
    ''' </summary>
    ''' <typeparam name="TInner"></typeparam>
    ''' <typeparam name="TKey"></typeparam>
    ''' <typeparam name="TOuter"></typeparam>
    ''' <typeparam name="TResult"></typeparam>
    ''' <param name="outer"></param>
    ''' <param name="inner"></param>
    ''' <param name="outerKeySelector"></param>
    ''' <param name="innerKeySelector"></param>
    ''' <param name="resultSelector"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function FullOuterJoin(Of TOuter As Class, TInner As Class, TKey, TResult)(ByVal outer As IEnumerable(Of TOuter),
                                ByVal inner As IEnumerable(Of TInner),
                                ByVal outerKeySelector As Func(Of TOuter, TKey),
                                ByVal innerKeySelector As Func(Of TInner, TKey),
                                ByVal resultSelector As Func(Of TOuter, TInner, TResult)) _
                                As IEnumerable(Of TResult)

        ' ToLookup runs right away, so both inputs are enumerated once here at call time, and
        ' later changes to them do not affect these lookups.
        Dim innerLookup As ILookup(Of TKey, TInner) = inner.ToLookup(innerKeySelector)
        Dim outerLookup As ILookup(Of TKey, TOuter) = outer.ToLookup(outerKeySelector)
        ' Inner items whose key is absent from outer are paired with Nothing as the outer value.
        ' They appear after all outer-driven results, in inner order.
        Dim join As IEnumerable(Of TResult) = inner.
                            Where(Function(innerItem) Not outerLookup.Contains(innerKeySelector(innerItem))).
                            Select(Function(innerItem) resultSelector(Nothing, innerItem))
        Return outer.SelectMany(
                            Function(outerItem)
                                ' The lookup indexer gives an empty group for a missing key rather
                                ' than throwing.
                                Dim innerItems As IEnumerable(Of TInner) = innerLookup(outerKeySelector(outerItem))
                                If Not innerItems.Any() Then
                                    ' A one-element array holding Nothing makes an unmatched outer
                                    ' item still produce one result, as resultSelector(outer,
                                    ' Nothing). A matched item produces one result per inner item
                                    ' with its key.
                                    Return New TInner() {Nothing}
                                Else
                                    Return innerItems
                                End If
                            End Function,
                            resultSelector).Concat(join)

    End Function

    ''' <summary>
    ''' 2つのシーケンスの要素を、指定した条件としてJOINします
    ''' </summary>
    ''' <typeparam name="TInner"></typeparam>
    ''' <typeparam name="TKey"></typeparam>
    ''' <typeparam name="TOuter"></typeparam>
    ''' <typeparam name="TResult"></typeparam>
    ''' <param name="outer"></param>
    ''' <param name="inner"></param>
    ''' <param name="outerKeySelector"></param>
    ''' <param name="innerKeySelector"></param>
    ''' <param name="resultSelector"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Function FullOuterJoin(Of TOuter As Class, TInner As Class, TKey, TResult)(ByVal outer As IEnumerable(Of TOuter),
                                ByVal inner As IEnumerable(Of TInner),
                                ByVal outerKeySelector As Func(Of TOuter, TKey),
                                ByVal innerKeySelector As Func(Of TInner, TKey),
                                ByVal resultSelector As Func(Of TOuter, TInner, TResult),
                                ByVal comparer As IEqualityComparer(Of TKey)) _
                                As IEnumerable(Of TResult)

        ' Same as the overload above, except that the comparer decides key equality both for
        ' grouping and for the Contains test on outer keys.
        Dim innerLookup As ILookup(Of TKey, TInner) = inner.ToLookup(innerKeySelector, comparer)
        Dim outerLookup As ILookup(Of TKey, TOuter) = outer.ToLookup(outerKeySelector, comparer)
        ' The Contains check uses the comparer held by outerLookup, so keys that match under the
        ' comparer are not treated as unmatched.
        Dim join As IEnumerable(Of TResult) = inner.
                            Where(Function(innerItem) Not outerLookup.Contains(innerKeySelector(innerItem))).
                            Select(Function(innerItem) resultSelector(Nothing, innerItem))
        Return outer.SelectMany(
                            Function(outerItem)
                                Dim innerItems As IEnumerable(Of TInner) = innerLookup(outerKeySelector(outerItem))
                                If Not innerItems.Any() Then
                                    Return New TInner() {Nothing}
                                Else
                                    Return innerItems
                                End If
                            End Function,
                            resultSelector).Concat(join)

    End Function

#End Region

#Region " WithCancellation "
    ''' <summary>
    ''' <see cref="CancellationToken"/> を組み込んだシーケンスを返します。
    ''' </summary>
    ''' <typeparam name="TSource">シーケンスする要素の型。</typeparam>
    ''' <param name="source">処理するシーケンス。</param>
    ''' <param name="cancellationToken">キャンセルトークン。</param>
    ''' <remarks></remarks>
    <Extension()>
    Public Iterator Function WithCancellation(Of TSource)(ByVal source As IEnumerable(Of TSource), ByVal cancellationToken As CancellationToken) As IEnumerable(Of TSource)
        For Each item As TSource In source
            ' The token is checked after each element is fetched and before it is handed on, so
            ' cancellation stops enumeration between elements. It surfaces as
            ' OperationCanceledException from the consuming loop.
            cancellationToken.ThrowIfCancellationRequested()
            Yield item
        Next
    End Function
#End Region

#Region " SplitBySeq "

    ''' <summary>
    ''' SplitBySeq の内部分割ロジック戦略
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum SplitBySeqInclude

        ''' <summary>
        ''' 何もしない。
        ''' </summary>
        ''' <remarks></remarks>
        None = 0

        ''' <summary>
        ''' 条件一致要素を直後部分の先頭に含める。
        ''' </summary>
        ''' <remarks></remarks>
        First = 1

        ''' <summary>
        ''' 条件一致要素を直前部分の末尾に含める。
        ''' </summary>
        ''' <remarks></remarks>
        Last = 2
    End Enum

    ''' <summary>
    ''' 指定されて条件シーケンスでシーケンスを分割する。
    ''' </summary>
    ''' <typeparam name="TSource"></typeparam>
    ''' <typeparam name="TCondSeq"></typeparam>
    ''' <param name="source"></param>
    ''' <param name="condSeq"></param>
    ''' <param name="include"></param>
    ''' <param name="condition"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Extension()>
    Public Iterator Function SplitBySeq(Of TSource, TCondSeq)(ByVal source As IEnumerable(Of TSource),
                                                                           ByVal condSeq As IEnumerable(Of TCondSeq),
                                                                           ByVal include As SplitBySeqInclude,
                                                                           ByVal condition As Func(Of TSource, TCondSeq, Boolean)) _
                                                              As IEnumerable(Of IEnumerable(Of TSource))
        ' The condition enumerator advances only when a split happens, so each condition element
        ' is used for exactly one split point, in order.
        Using right As IEnumerator(Of TCondSeq) = condSeq.GetEnumerator()
            Dim reachEndOfCodeSeq As Boolean = Not right.MoveNext()
            Dim seq As New List(Of TSource)
            For Each item As TSource In source

                ' Once the conditions are used up, every remaining source element goes into the
                ' current part without testing.
                If reachEndOfCodeSeq OrElse Not condition(item, right.Current) Then
                    seq.Add(item)
                Else
                    ' With Last, the matching element closes the part. The part is yielded even if
                    ' it is empty, so under None a match on the first element or two matches in a
                    ' row produce an empty part.
                    If include = SplitBySeqInclude.Last Then seq.Add(item)
                    '条件式にヒットするまでの要素を返す
                    Yield seq

                    seq = New List(Of TSource)
                    ' With First, the matching element opens the next part. For example, source
                    ' 1..6 split on conditions {3,5} by equality gives [1,2],[3,4],[5,6]; with
                    ' None it gives [1,2],[4],[6]; with Last it gives [1,2,3],[4,5],[6].
                    If include = SplitBySeqInclude.First Then seq.Add(item)
                    ' The next condition element is used only from the next source element on, so
                    ' a single element can never match two conditions.
                    reachEndOfCodeSeq = Not right.MoveNext()
                End If
            Next
            ' Unlike the parts yielded mid-loop, the last part is skipped when empty, for example
            ' when the source ends with a match under Last or None.
            If seq.Count > 0 Then Yield seq
        End Using
    End Function

#End Region


End Module
