' Extends DataGridView so outside code can turn on its protected double buffering, either through
' a public property or through TSSetStyle, which sets the painting styles.
Option Explicit On
Option Strict On

Imports System.Windows.Forms

Public Class TSDataGrieView
    Inherits DataGridView

    ''' <summary>
    ''' Reads and writes the base class's protected DoubleBuffered, which code outside the control
    ''' cannot otherwise reach.
    ''' </summary>
    Public Property DoubleBufferd As Boolean
        Set(value As Boolean)
            MyBase.DoubleBuffered = value
        End Set
        Get
            Return MyBase.DoubleBuffered
        End Get
    End Property

    ''' <summary>
    ''' 画面の描画をちらつかせない設定をします
    ''' </summary>
    Public Sub TSSetStyle()
        'デフォルト以外の実装となる.

        'ちらつき防止（デフォルトはfalse?）
        Me.SetStyle(ControlStyles.DoubleBuffer, True)


        'コントロールの描画をWM_PAINTイベントに任せる
        Me.SetStyle(ControlStyles.UserPaint, True)


        'WM_PAINTにすべての描画を任せる(デフォルト:false）
        '（EraseBackgroundイベントはなくなる？）
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

    End Sub


End Class
