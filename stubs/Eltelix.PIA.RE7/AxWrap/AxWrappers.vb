' Stand-in for the RE7 host's ActiveX wrapper controls used on report parameter forms: the picture
' control (AxRE7_WebAxWrap.AxWebImageWrapper) and the edit box with a browse button
' (AxRE7_SCWrap.AxSuperEditWrapper), as plain WinForms controls.
Imports System.Windows.Forms
Imports System.Drawing

Namespace Global.RE7_SCWrap
    Public Enum BitmapStyles
        bmNone = 0
        I_SUPEREDIT_STYLE_REGISTRYDATA = 1
    End Enum
End Namespace

Namespace Global.AxRE7_WebAxWrap
    ''' <summary>Shows the picture file named by PictureFile.</summary>
    Public Class AxWebImageWrapper
        Inherits PictureBox
        Implements System.ComponentModel.ISupportInitialize

        Private _file As String = ""
        ''' <summary>
        ''' This stub only stores OcxState and no code here reads it, unlike an AxHost wrapper,
        ''' where setting OcxState restores the ActiveX control's persisted state.
        ''' </summary>
        Public Property OcxState As AxHost.State
        Public Property ContainingControl As ContainerControl
        Public Property PictureFile As String
            Get
                Return _file
            End Get
            Set(ByVal value As String)
                _file = value
                Dim p As String = If(value, "").Replace("\"c, IO.Path.DirectorySeparatorChar)
                SizeMode = PictureBoxSizeMode.StretchImage
                Image = If(IO.File.Exists(p), Image.FromFile(p), Nothing)
            End Set
        End Property
        Public Shadows Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Shadows Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace Global.AxRE7_SCWrap
    Public Class __SuperEditWrapper_ButtonClickEvent
        Inherits EventArgs
    End Class
    Public Delegate Sub __SuperEditWrapper_ButtonClickEventHandler(ByVal sender As Object, ByVal e As __SuperEditWrapper_ButtonClickEvent)

    ''' <summary>A text box with a browse button; the button raises ButtonClick.</summary>
    Public Class AxSuperEditWrapper
        Inherits UserControl
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly _box As New TextBox With {.Dock = DockStyle.Fill}
        Private ReadOnly _button As New Button With {.Text = "...", .Dock = DockStyle.Right, .Width = 24}

        Public Event ButtonClick As __SuperEditWrapper_ButtonClickEventHandler

        Public Sub New()
            Controls.Add(_box)
            Controls.Add(_button)
            Height = 21
            AddHandler _button.Click, Sub(s, e) RaiseEvent ButtonClick(Me, New __SuperEditWrapper_ButtonClickEvent())
        End Sub

        ''' <summary>
        ''' As in the picture control, OcxState is only stored in this stub, where an AxHost wrapper
        ''' would apply it as the control's persisted state.
        ''' </summary>
        Public Property OcxState As AxHost.State
        Public Property ContainingControl As ContainerControl
        Public Property Style As RE7_SCWrap.BitmapStyles
        Public Property CtlText As String
            Get
                Return _box.Text
            End Get
            Set(ByVal value As String)
                _box.Text = value
            End Set
        End Property
        Public Property SelStart As Integer
            Get
                Return _box.SelectionStart
            End Get
            Set(ByVal value As Integer)
                _box.SelectionStart = value
            End Set
        End Property
        Public Property SelLength As Integer
            Get
                Return _box.SelectionLength
            End Get
            Set(ByVal value As Integer)
                _box.SelectionLength = value
            End Set
        End Property
        Public Shadows Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Shadows Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
