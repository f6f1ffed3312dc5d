' Starts the app by making sure the current window holds a Frame, navigating that frame to
' MainPage with the launch arguments when it has no page yet, and then activating the window.
' OnSuspending only takes and completes a deferral, so nothing is saved at suspension.
Imports System
Imports System.Runtime.InteropServices.WindowsRuntime
Imports Windows.ApplicationModel
Imports Windows.ApplicationModel.Activation
Imports Windows.Foundation
Imports Windows.Foundation.Collections
Imports Windows.UI.Xaml
Imports Windows.UI.Xaml.Controls
Imports Windows.UI.Xaml.Controls.Primitives
Imports Windows.UI.Xaml.Data
Imports Windows.UI.Xaml.Input
Imports Windows.UI.Xaml.Media
Imports Windows.UI.Xaml.Navigation


''' <summary>
''' 既定の Application クラスを補完するアプリケーション固有の動作を提供します。
''' </summary>
Public NotInheritable Partial Class App
    Inherits Application

    ''' <summary>
    ''' アプリケーションがエンド ユーザーによって正常に起動されたときに呼び出されます。他のエントリ ポイントは、
    ''' アプリケーションが特定のファイルを開くために起動されたときなどに使用されます。
    ''' </summary>
    ''' <param name="args">起動の要求とプロセスの詳細を表示します。</param>
    Protected Overrides Sub OnLaunched(args As LaunchActivatedEventArgs)
        ' DirectCast gives Nothing while the window has no content yet, which is what sends the
        ' first launch into the frame-creation branch below.
        Dim rootFrame = DirectCast(Window.Current.Content, Frame)

        ' ウィンドウに既にコンテンツが表示されている場合は、アプリケーションの初期化を繰り返さずに、
        ' ウィンドウがアクティブであることだけを確認してください
        If rootFrame Is Nothing Then
            ' ナビゲーション コンテキストとして動作するフレームを作成し、最初のページに移動します
            rootFrame = New Frame()

            If args.PreviousExecutionState = ApplicationExecutionState.Terminated Then
            End If
            ' フレームを現在のウィンドウに配置します
            Window.Current.Content = rootFrame
        End If

        ' Navigation happens only while the frame is empty, so a launch into an already running
        ' app keeps the current page and just reactivates the window.
        If rootFrame.Content Is Nothing Then
            ' ナビゲーション スタックが復元されない場合は、最初のページに移動します。
            ' このとき、必要な情報をナビゲーション パラメーターとして渡して
            ' 新しいページ インスタンスを作成します
            If Not rootFrame.Navigate(GetType(MainPage), args.Arguments) Then
                ' Navigate returns False when MainPage cannot be created; throwing here stops the
                ' launch instead of activating an empty window.
                Throw New Exception("Failed to create initial page")
            End If
        End If
        ' 現在のウィンドウがアクティブであることを確認します
        Window.Current.Activate()
    End Sub

    ''' <summary>
    ''' アプリケーション実行の中断が要求されたときに呼び出されます。アプリケーションの状態は、
    ''' アプリケーションが終了するか、またはメモリの内容がそのままで再開されるかどうかにかかわらず、
    ''' アプリケーションが破棄される可能性がない状態で保存されます。
    ''' </summary>
    ''' <param name="sender">中断要求の送信元。</param>
    ''' <param name="e">中断要求の詳細。</param>
    Private Sub OnSuspending(sender As Object, e As SuspendingEventArgs) Handles Me.Suspending
        ' The deferral is completed at once, so suspension is not held open for any work.
        Dim deferral As SuspendingDeferral = e.SuspendingOperation.GetDeferral()
        deferral.Complete()
    End Sub
End Class
