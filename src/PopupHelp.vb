''' <summary>
''' 管理画面でヘルプを表示する際に使われる文字列群
''' </summary>
''' <remarks></remarks>
Module PopupHelp
    '左上
    Public Const UP_LEFT As String = "ここにチェックを入れると、ディスプレイの左上で反応するようになります。"

    '右上
    Public Const UP_RIGHT As String = "ここにチェックを入れると、ディスプレイの右上で反応するようになります。"

    '左下
    Public Const DOWN_LEFT As String = "ここにチェックを入れると、ディスプレイの左下で反応するようになります。"

    '右下
    Public Const DOWN_RIGHT As String = "ここにチェックを入れると、ディスプレイの右下で反応するようになります。"

    '動作一覧
    Public Const FUNCTION_SELECT As String = "ここのリストから、動作を選択します。"

    'プログラムパス
    Public Const RUN_PROGRAM As String = "ここに起動させたいプログラムファイルまたは開きたいファイルのパスを入力します。"

    '反応範囲
    Public Const RANGE As String = "反応する場所の広さを設定します。"

    '遅延時間
    Public Const DELAY As String = "マウスを移動させてから反応するまでの遅延時間を設定します。"

    '例外設定
    Public Const EXCEPTION_PROGRAMS As String = "ここに登録されているプログラムが起動中は、本ソフトは動作を停止します。"

    '基本処理ボタン
    Public Const OK_BUTTON As String = "設定を保存してこの画面を閉じます。"

    ''' <summary>
    ''' Help text for the Cancel button, saying the screen closes without saving settings, the
    ''' opposite of OK_BUTTON.
    ''' </summary>
    Public Const CANCEL_BUTTON As String = "設定を保存しないでこの画面を閉じます。"

    ''' <summary>
    ''' Like every constant here this is a compile-time Const, so its value is copied into
    ''' referencing code and changing it needs a rebuild of those callers.
    ''' </summary>
    Public Const HELP_BUTTON As String = "ヘルプを開きます。"

End Module
