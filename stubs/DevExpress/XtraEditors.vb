' Stand-in for DevExpress.XtraEditors: XtraForm (a Form with LookAndFeel.SkinName) and PanelControl
' (a Panel with DevExpress border styles).
Imports System.ComponentModel

Namespace DevExpress.XtraEditors.Controls
    ''' <summary>
    ''' Only three of the library's border styles exist in this stub; DevExpress also offers Flat,
    ''' HotFlat, UltraFlat, Style3D and Office2003.
    ''' </summary>
    Public Enum BorderStyles
        [Default]
        NoBorder
        Simple
    End Enum
End Namespace

Namespace DevExpress.XtraEditors

    Public Class XtraForm
        Inherits Form
        Public ReadOnly Property LookAndFeel As New Global.DevExpress.LookAndFeel.UserLookAndFeel
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize
        Private border As Global.DevExpress.XtraEditors.Controls.BorderStyles

        Public Sub New()
            MyBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        End Sub

        ''' <summary>NoBorder draws no frame; the other styles a single line.</summary>
        Public Shadows Property BorderStyle As Global.DevExpress.XtraEditors.Controls.BorderStyles
            Get
                Return border
            End Get
            Set(value As Global.DevExpress.XtraEditors.Controls.BorderStyles)
                border = value
                MyBase.BorderStyle = If(value = Global.DevExpress.XtraEditors.Controls.BorderStyles.NoBorder,
                                        System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
