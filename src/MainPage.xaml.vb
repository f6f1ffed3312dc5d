' Fills the imageItems list with one 160 by 120 image for each <情報> element in photo_etc.xml,
' loading the file named by its 画像名 child from the app's Images folder. Each delete click removes
' the first image, and when the list becomes empty the same click reloads the full set from the
' XML.
Imports System
Imports System.Linq
Imports System.Runtime.InteropServices.WindowsRuntime
Imports Windows.Foundation
Imports Windows.Foundation.Collections
Imports Windows.UI.Xaml
Imports Windows.UI.Xaml.Controls
Imports Windows.UI.Xaml.Data
Imports Windows.UI.Xaml.Input
Imports Windows.UI.Xaml.Media
Imports Windows.UI.Xaml.Navigation
Imports System.Xml.Linq
Imports Windows.UI.Xaml.Media.Imaging

''' <summary>
''' それ自体で使用できる空白ページ、またはフレーム内に移動できる空白ページ。
''' </summary>
Public NotInheritable Partial Class MainPage
    Inherits Page

    Dim no As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' このページがフレームに表示されるときに呼び出されます。
    ''' </summary>
    ''' <param name="e">このページにどのように到達したかを説明するイベント データ。
    ''' Parameter プロパティは通常、ページを構成するために使用します。</param>
    Protected Overrides Sub OnNavigatedTo(e As NavigationEventArgs)
        ' DataShow only appends, so each navigation to this page adds the images again on top of
        ' any already listed.
        Me.DataShow()
    End Sub

    Private Sub DataShow()
        ' XML を読み込む
        Dim xml As XElement = XElement.Load("photo_etc.xml")
        ' "情報"を取得する
        Dim Item = From information In xml...<情報> Select information

        ' 取得した要素に対してループする
        For Each information In Item
            ' 画像タグを作る
            Dim img As New Image With {
                .Width = 160,
                .Height = 120,
                .Margin = New Thickness(10),
                .Source = New BitmapImage(New Uri("ms-appx:///Images/" + information.Element("画像名").Value))
            }
            ' リストへ追加
            imageItems.Items.Add(img)
        Next
    End Sub

    Private Sub deleteButton_Click(sender As Object, e As RoutedEventArgs) Handles deleteButton.Click
        If imageItems.Items.Count > 0 Then
            ' Index 0 is the image added first, so removal follows the order of the XML entries.
            imageItems.Items.RemoveAt(0)
        End If

        ' With three images, the third click empties the list and the same click refills it with
        ' all three.
        If imageItems.Items.Count = 0 Then
            Me.DataShow()
        End If
    End Sub
End Class
