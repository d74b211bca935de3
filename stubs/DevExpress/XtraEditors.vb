' Stand-in for the few DevExpress editor controls the panels use (button, panel, style controller),
' which are not available here. They are the plain Windows Forms controls; an appearance that is
' set is handed on to the control.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace DevExpress.Utils
    Public Class AppearanceOptions
        Public UseFont, UseBackColor, UseForeColor, UseBorderColor, UseImage As Boolean
    End Class

    Public Class AppearanceObject
        Private ReadOnly Owner As Control
        Public ReadOnly Options As New AppearanceOptions
        Public BackColor2, BorderColor As Color
        Public GradientMode As Drawing2D.LinearGradientMode

        Public Sub New(owner As Control)
            Me.Owner = owner
        End Sub

        Public WriteOnly Property Font As Font
            Set(value As Font)
                If Owner IsNot Nothing Then Owner.Font = value
            End Set
        End Property

        Public WriteOnly Property BackColor As Color
            Set(value As Color)
                If Owner IsNot Nothing Then Owner.BackColor = value
            End Set
        End Property

        Public WriteOnly Property ForeColor As Color
            Set(value As Color)
                If Owner IsNot Nothing Then Owner.ForeColor = value
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.LookAndFeel
    Public Enum LookAndFeelStyle
        Flat
        Office2003
    End Enum

    ''' <summary>
    ''' These are plain fields here, so Style, SkinName and the theme switches change no painting,
    ''' whereas DevExpress's look-and-feel object decides how its control is drawn.
    ''' </summary>
    Public Class UserLookAndFeel
        Public UseDefaultLookAndFeel, UseWindowsXPTheme As Boolean
        Public Style As LookAndFeelStyle
        Public SkinName As String
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum BorderStyles
        [Default]
        NoBorder
        Flat
    End Enum
End Namespace

Namespace DevExpress.XtraEditors
    Public Enum ImageLocation
        [Default]
        MiddleCenter
        MiddleLeft
    End Enum

    Public Class SimpleButton
        Inherits Button
        Public ReadOnly Appearance As Utils.AppearanceObject
        Public ReadOnly LookAndFeel As New LookAndFeel.UserLookAndFeel
        Public StyleController As StyleController
        Public ButtonStyle As Global.DevExpress.XtraEditors.Controls.BorderStyles

        Public Sub New()
            Appearance = New Utils.AppearanceObject(Me)
        End Sub

        Public Property ImageLocation As ImageLocation
            Get
                Return If(ImageAlign = ContentAlignment.MiddleLeft, ImageLocation.MiddleLeft, ImageLocation.MiddleCenter)
            End Get
            Set(value As ImageLocation)
                ImageAlign = If(value = ImageLocation.MiddleLeft, ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter)
            End Set
        End Property
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize
        Public ReadOnly Appearance As Utils.AppearanceObject
        Public ReadOnly LookAndFeel As New LookAndFeel.UserLookAndFeel

        Public Sub New()
            Appearance = New Utils.AppearanceObject(Me)
            Font = New Drawing.Font(Font.FontFamily, 7)
        End Sub

        Public Shadows Property BorderStyle As Global.DevExpress.XtraEditors.Controls.BorderStyles
            Get
                Return If(MyBase.BorderStyle = Windows.Forms.BorderStyle.None, Global.DevExpress.XtraEditors.Controls.BorderStyles.NoBorder, Global.DevExpress.XtraEditors.Controls.BorderStyles.Flat)
            End Get
            Set(value As Global.DevExpress.XtraEditors.Controls.BorderStyles)
                MyBase.BorderStyle = If(value = Global.DevExpress.XtraEditors.Controls.BorderStyles.NoBorder, Windows.Forms.BorderStyle.None, Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class StyleController
        Inherits Component
        Implements ISupportInitialize
        ''' <summary>
        ''' Owner is Nothing here, so fonts and colours set on this appearance reach no control; in
        ''' DevExpress a style controller hands its appearance on to the editors that name it as
        ''' their StyleController.
        ''' </summary>
        Public ReadOnly Appearance As New Utils.AppearanceObject(Nothing)
        Public ReadOnly LookAndFeel As New LookAndFeel.UserLookAndFeel

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
