' Stand-in for the commercial control suite's controls: tab control (Janus.Windows.UI.Tab) built on TabControl.
Imports System.ComponentModel
Imports VisualStyleManager = Janus.Windows.Common.VisualStyleManager
Imports Janus.Windows.UI

Namespace Janus.Windows.UI.Tab

    Public Enum TabVisualStyle
        Office2007
    End Enum

    Public Class TabEventArgs
        Inherits EventArgs

        Public Sub New(page As UITabPage)
            Me.Page = page
        End Sub

        Public ReadOnly Property Page As UITabPage
    End Class

    Public Class UITab
        Inherits TabControl
        Implements ISupportInitialize

        ''' <summary>Raised whenever the selected page changes, by the user or by code.</summary>
        Public Event SelectedTabChanged As EventHandler(Of TabEventArgs)

        Public Sub New()
            TabsStateStyles = New StateStyles(Nothing)
        End Sub

        Public ReadOnly Property TabsStateStyles As StateStyles
        ''' <summary>
        ''' These four settings are only stored; the tabs keep the plain TabControl look and place,
        ''' unlike the suite's control, which paints and places its tabs by them.
        ''' </summary>
        Public Property VisualStyle As TabVisualStyle
        Public Property OfficeColorScheme As OfficeColorScheme
        Public Property VisualStyleManager As VisualStyleManager
        Public Property FirstTabOffset As Integer

        Public Shadows Property SelectedTab As UITabPage
            Get
                Return TryCast(MyBase.SelectedTab, UITabPage)
            End Get
            Set(v As UITabPage)
                MyBase.SelectedTab = v
            End Set
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent SelectedTabChanged(Me, New TabEventArgs(SelectedTab))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UITabPage
        Inherits TabPage

        Private _tabVisible As Boolean = True
        Private _owner As TabControl

        ''' <summary>
        ''' Only stored; no icon is drawn on the tab.
        ''' </summary>
        Public Property Icon As Icon

        ''' <summary>False takes the page out of its tab control; True puts it back (at the end).</summary>
        Public Property TabVisible As Boolean
            Get
                Return _tabVisible
            End Get
            Set(v As Boolean)
                _tabVisible = v
                Dim tab = TryCast(Parent, TabControl)
                If tab IsNot Nothing Then _owner = tab
                If _owner Is Nothing Then Return
                If Not v AndAlso tab IsNot Nothing Then
                    _owner.TabPages.Remove(Me)
                ElseIf v AndAlso tab Is Nothing Then
                    _owner.TabPages.Add(Me)
                End If
            End Set
        End Property
    End Class

End Namespace
