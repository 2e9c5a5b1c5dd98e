Option Strict On
Option Explicit On
Option Infer Off

''' <summary>
''' アプリケーションのバージョンを表す定数を定義します。
''' </summary>
Friend NotInheritable Class PjVersion

#Region " コンストラクタ "

    ''' <summary>
    ''' クラスの新しいインスタンスを生成します。
    ''' </summary>
    ''' <remarks>
    ''' 他のクラスからこのコンストラクタを呼び出すことはできません。<br/>
    ''' このクラスのメンバは直接クラス名から呼び出してください。
    ''' </remarks>
    Private Sub New()
    End Sub

#End Region

#Region " フィールド "

    ' ===============================================================================
    ' バージョン更新時は、以下の３点を編集します。
    ' + AssemblyInfo（プロジェクトのプロパティ▶アセンブリの情報）
    ' + このファイル
    ' + Setup プロジェクトのプロパティ
    ' ===============================================================================

    ''' <summary>
    ''' メジャー版のバージョン番号を表す定数を保持します。
    ''' </summary>
    Private Const Major As String = "1"

    ''' <summary>
    ''' マイナー版のバージョン番号を表す定数を保持します。
    ''' </summary>
    Private Const Minor As String = "4"

    ''' <summary>
    ''' ビルドナンバーを表す定数を保持します。
    ''' </summary>
    Private Const Build As String = "4"

    ''' <summary>
    ''' リビジョン番号を表す定数を保持します。
    ''' </summary>
    Private Const Revision As String = "0"

    ''' <summary>
    ''' 文字列に変換されたバージョン情報を表す定数を保持します。
    ''' </summary>
    Public Const VersionStr As String = Major & "." & Minor & "." & Build & "." & Revision

#End Region

End Class
