Imports System.IO
Imports System.Text
Imports BelviVio.Pelnolor.Libs
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class LibsTests

    <Fact>
    Public Sub CsvWrittenInShiftJisReadsBack()
        Dim path = IO.Path.GetTempFileName()
        Using w As New CsvWriter(path, SjisFunc.GetSjisEncoding())
            w.WriteLine({"山田,太郎", "say ""hi""", "12"})
        End Using
        Dim rows = CsvReader.Enumerate(path, SjisFunc.GetSjisEncoding()).Select(Function(r) r.ToArray()).ToArray()
        Assert.Equal({"山田,太郎", "say ""hi""", "12"}, rows.Single())
        Assert.Equal(6, SjisFunc.LenB("山田ab"))
    End Sub

End Class
