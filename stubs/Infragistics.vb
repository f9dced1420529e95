' Stand-in for the Infragistics WinForms controls that FrmSetting.Designer.vb uses, a commercial
' suite that no registry serves. Plain WinForms group boxes and tabs; only the members called.
Imports System.ComponentModel

Namespace Infragistics.Win
    Public Enum GradientStyle
        Vertical
    End Enum

    Public Class Appearance
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BackGradientStyle As GradientStyle
        Public Property ForeColor As Color
    End Class
End Namespace

Namespace Infragistics.Win.Misc
    Public Class UltraGroupBox
        Inherits GroupBox
        Implements ISupportInitialize

        Private groupAppearance As Appearance

        Public Property Appearance As Appearance
            Get
                Return groupAppearance
            End Get
            Set(ByVal value As Appearance)
                groupAppearance = value
                ' Only BackColor is applied, as a flat colour, whereas Infragistics paints the
                ' BackColor to BackColor2 gradient and uses ForeColor too.
                BackColor = value.BackColor
            End Set
        End Property

        Public Property HeaderAppearance As Appearance

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace Infragistics.Win.UltraWinTabs
    Public Enum TabOrientation
        BottomLeft
    End Enum
End Namespace

Namespace Infragistics.Win.UltraWinTabControl
    Public Enum ViewStyle
        VisualStudio2005
    End Enum

    Public Class UltraTabPageControl
        Inherits TabPage
    End Class

    Public Class UltraTabSharedControlsPage
        Inherits TabPage
    End Class

    Public Class UltraTab
        Public Property TabPage As UltraTabPageControl
        Public Property Text As String
    End Class

    Public Class UltraTabsCollection
        Public Sub AddRange(ByVal tabs() As UltraTab)
            For Each tab As UltraTab In tabs
                tab.TabPage.Text = tab.Text
            Next
        End Sub
    End Class

    Public Class UltraTabControl
        Inherits TabControl
        Implements ISupportInitialize

        Private sharedPage As UltraTabSharedControlsPage

        Public ReadOnly Property Tabs As New UltraTabsCollection
        Public Property SelectedTabAppearance As Appearance
        ''' <summary>
        ''' The value is only stored, so the tabs stay on top, whereas Infragistics places them at
        ''' the bottom left.
        ''' </summary>
        Public Property TabOrientation As UltraWinTabs.TabOrientation
        Public Property ViewStyle As ViewStyle

        ''' <summary>The shared page holds no tab of its own, so it leaves the tab strip.</summary>
        Public Property SharedControlsPage As UltraTabSharedControlsPage
            Get
                Return sharedPage
            End Get
            Set(ByVal value As UltraTabSharedControlsPage)
                sharedPage = value
                TabPages.Remove(value)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
