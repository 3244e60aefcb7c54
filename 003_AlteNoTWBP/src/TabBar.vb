' Keeps an ordered array of Tab controls, each tied to a form shown in the parent's instance area,
' and lays them out across the bar. AddTab and RemoveTab grow or shrink TabCollection and TabCount
' together, then call calcSizesAndLocs to resize every tab and place the new-tab button. A tab
' counts as selected when its bgTab is False; SelectTab clears that flag on one tab, shows its
' form and hides the rest. Colours, the context menu and the default widths come from the parent,
' so the bar must sit directly inside a TWBPTabs.
Imports System.Windows.Forms, System.ComponentModel

Public Class TabBar

#Region "Tab Add/Remove/Select"

    ''' <summary>
    ''' Tabs in display order; each tab's Index is meant to match its slot, and the array length
    ''' equals TabCount.
    ''' </summary>
    Public TabCollection As Tab()
    ''' <summary>
    ''' Scratch values for calcSizesAndLocs: the running x offset and the spare pixels still to hand
    ''' out.
    ''' </summary>
    Private pixelsSoFar As Integer = 0, tempLeftover As Integer = 0
    ''' <summary>
    ''' lastSelectedTabIndex holds the tab that was selected before the latest SelectTab; RemoveTab
    ''' uses it to choose a replacement.
    ''' </summary>
    Private hasSelectedSomething As Boolean, lastSelectedTabIndex As Integer

    Function AddTab(ByVal form As Form, ByVal autoSelect As Boolean) As Tab

        Dim tab As Tab = Nothing

        ' Passes the current count, which is also the slot the new tab fills in TabCollection.
        tab = New Tab(form, TabCount, Me)

        AddHandler tab.MouseClick, AddressOf TabMouseClick
        AddHandler tab.MouseEnter, AddressOf colourThisTabSelected
        AddHandler tab.MouseLeave, AddressOf colourThisTabNonSelected

        ' ReDim Preserve grows the array to TabCount + 1 slots and keeps the existing tabs; on the
        ' first call it creates the array from Nothing.
        ReDim Preserve TabCollection(TabCount)
        TabCollection(TabCount) = tab

        TabCount += 1

        Controls.Add(tab)

        If autoSelect Then
            tab.SelectTab()
        Else
            ' A tab added in the background gets the background colours directly, because nothing
            ' selects it.
            tab.topColourToApply = CType(Parent, TWBPTabs).bgTabTopColour
            tab.bottomColourToApply = CType(Parent, TWBPTabs).bgTabBottomColour
            tab.Refresh()
        End If

        calcSizesAndLocs()

        tab.BringToFront()

        Return tab

    End Function

    Sub SelectTab(ByVal TabIndex As Integer)

        ' Records the tab selected before this call, so RemoveTab can fall back to it.
        For Each tab As Tab In TabCollection

            If Not tab.bgTab Then lastSelectedTabIndex = tab.Index

        Next

        ' An index outside 0 to TabCount - 1 leaves every tab in the background and every form
        ' hidden.
        For i = 0 To TabCount - 1

            If i = TabIndex Then
                TabCollection(i).bgTab = False
                TabCollection(i).associatedInstance.Visible = True
            Else
                TabCollection(i).bgTab = True
                TabCollection(i).associatedInstance.Visible = False
            End If

        Next

    End Sub

    Sub RemoveTab(ByVal TabIndex As Integer)

        ' With only one tab left, the call does nothing, so the bar always keeps at least one tab.
        If TabCount > 1 Then

            Controls.Remove(TabCollection(TabIndex))
            CType(Parent, TWBPTabs).TabInstanceContainer.Controls.Remove(TabCollection(TabIndex).associatedInstance)

            TabCollection(TabIndex).associatedInstance.Dispose()
            TabCollection(TabIndex).Dispose()

            If TabIndex < TabCount Then
                ' Shifts later tabs down one slot and lowers their Index; removing tab 1 of 4
                ' moves tabs 2 and 3 into slots 1 and 2 and leaves a copy in slot 3 for the next
                ' lines to drop.
                For i = TabIndex + 1 To TabCount - 1
                    TabCollection(i).Index -= 1
                    TabCollection(i - 1) = TabCollection(i)
                Next
                ' The remembered tab moves with them.
                If lastSelectedTabIndex > TabIndex Then lastSelectedTabIndex -= 1
            End If

            ' Clears and then cuts off the last slot, which holds the copy left by the shift.
            Array.Clear(TabCollection, TabCollection.Length - 1, 1)
            Array.Resize(TabCollection, TabCollection.Length - 1)

            TabCount -= 1

            calcSizesAndLocs()

            ' Rescans for a foreground tab, because the removed tab may have been the selected
            ' one.
            hasSelectedSomething = False

            For Each tab As Tab In TabCollection
                If Not tab.bgTab Then hasSelectedSomething = True
            Next

            If Not hasSelectedSomething Then

                Try
                    ' Tries, in order, the previously selected tab, the tab one below it, the
                    ' removed tab's left neighbour, and finally the first tab.
                    If lastSelectedTabIndex < TabCount Then
                        SelectTab(lastSelectedTabIndex)
                    ElseIf lastSelectedTabIndex - 1 < TabCount Then
                        SelectTab(lastSelectedTabIndex - 1)
                    ElseIf TabIndex - 1 > -1 Then
                        SelectTab(TabIndex - 1)
                    Else
                        SelectTab(0)
                    End If
                Catch ex As Exception
                    SelectTab(0)
                End Try

            End If

        End If

    End Sub

#End Region

    Property TabCount As Integer = 0

    Private _UniversalWidth As Integer = 0

    Property UniversalWidth As Integer
        Get
            Return _UniversalWidth
        End Get
        Set(value As Integer)
            ' Each assignment pushes the width to every tab, so one set resizes the whole row.
            _UniversalWidth = value

            If TabCount > 0 Then

                For Each tab As Tab In TabCollection
                    tab.TabWidth = value
                Next

            End If
        End Set
    End Property

    Function getSelectedIndex() As Integer

        ' With no tabs the array is Nothing, the loop fails, and the result stays 0.
        On Error Resume Next

        getSelectedIndex = 0
        For Each tab As Tab In TabCollection
            If Not tab.bgTab Then getSelectedIndex = tab.Index
        Next

    End Function

    Function getSelectedTab() As Tab

        On Error Resume Next

        ' If no tab is in the foreground, the first tab is returned; with no tabs the result is
        ' Nothing.
        getSelectedTab = TabCollection(0)
        For Each tab As Tab In TabCollection
            If Not tab.bgTab Then getSelectedTab = tab
        Next

    End Function

    Function getTabFromForm(ByVal form As Form) As Tab

        On Error Resume Next

        ' Falls back to the first tab when no tab's form matches.
        getTabFromForm = TabCollection(0)
        For Each tab As Tab In TabCollection
            If tab.associatedInstance.Equals(form) Then getTabFromForm = tab
        Next

    End Function

    Sub calcSizesAndLocs()

        On Error Resume Next

        ' Tabs share the free width when their default widths would not fit beside the new-tab
        ' button and a 2-pixel margin; for example, width 800, button 30 and 4 tabs of 200 give
        ' 800 > 768, so each tab gets 768 \ 4 = 192.
        If TabCount = 1 And CType(Parent, TWBPTabs).DefaultSingleTabWidth * TabCount > Width - NewTabButton.Width - 2 Or TabCount > 1 And CType(Parent, TWBPTabs).DefaultTabWidth * TabCount > Width - NewTabButton.Width - 2 Then
            UniversalWidth = (Width - NewTabButton.Width - 2) \ TabCount
        Else
            If TabCount = 1 Then
                UniversalWidth = CType(Parent, TWBPTabs).DefaultSingleTabWidth
            Else
                UniversalWidth = CType(Parent, TWBPTabs).DefaultTabWidth
            End If
        End If

        pixelsSoFar = 0

        For Each tab As Tab In TabCollection
            tab.Location = New Point(pixelsSoFar, 5)
            pixelsSoFar += tab.TabWidth
        Next

        If TabCount = 1 And CType(Parent, TWBPTabs).DefaultSingleTabWidth * TabCount > Width - NewTabButton.Width - 2 Or TabCount > 1 And CType(Parent, TWBPTabs).DefaultTabWidth * TabCount > Width - NewTabButton.Width - 2 Then
            ' When the row is full, the button is pinned to the right edge.
            NewTabButton.Location = New Point(Width - NewTabButton.Width, 5)

            ' The remainder of the division goes one pixel at a time to the leading tabs; for
            ' example, 770 shared by 4 leaves 2, so the first two tabs get one extra pixel each.
            tempLeftover = (Width - NewTabButton.Width - 2) Mod TabCount

            For Each tab As Tab In TabCollection

                If tempLeftover > 0 Then

                    tab.AddAPixelToWidth()
                    tempLeftover -= 1

                Else

                    Exit For

                End If

            Next
        Else
            ' Otherwise the button sits 2 pixels after the last tab.
            NewTabButton.Location = New Point(pixelsSoFar + 2, 5)
        End If

        'WE DONT WANT GAPS, DO WE NOW?
        For Each tab As Tab In TabCollection
            ' Each tab after the first moves right 2 pixels and narrows by 2, leaving a gap while
            ' its right edge stays put.
            If tab.Index <> 0 Then
                tab.Location = New Point(tab.Location.X + 2, tab.Location.Y)
                tab.TabWidth -= 2
            End If
        Next

    End Sub

#Region "Event Handlers"

    Private Sub TabBar_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged

        calcSizesAndLocs()

    End Sub

    Public Sub colourThisTabSelected(ByVal sender As Tab, ByVal e As EventArgs)
        ' Hover only recolours background tabs; the selected tab keeps the colours it already has.
        If sender.bgTab Then
            sender.topColourToApply = CType(Parent, TWBPTabs).TabTopColour
            sender.bottomColourToApply = CType(Parent, TWBPTabs).TabBottomColour

            sender.Refresh()
        End If
    End Sub

    Public Sub colourThisTabNonSelected(ByVal sender As Tab, ByVal e As EventArgs)
        If sender.bgTab Then
            sender.topColourToApply = CType(Parent, TWBPTabs).bgTabTopColour
            sender.bottomColourToApply = CType(Parent, TWBPTabs).bgTabBottomColour

            sender.Refresh()
        End If
    End Sub

    Private Sub TabBar_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

        If Not DesignMode Then

            'TabBar gradient paint
            If CType(Parent, TWBPTabs).TabBarTopColour.Colour <> Color.Transparent Or CType(Parent, TWBPTabs).TabBarBottomColour.Colour <> Color.Transparent Then
                drawGradient(e.Graphics, Me, CType(Parent, TWBPTabs).TabBarTopColour, CType(Parent, TWBPTabs).TabBarBottomColour, Drawing2D.LinearGradientMode.Vertical)
            End If

            drawElementBorder(e.Graphics, Me, CType(Parent, TWBPTabs).TabBarBorderColour, 0, 0, 0, 1)

        End If

    End Sub

    Public Sub TabMouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)

        If e.Button = MouseButtons.Left Then
            DirectCast(sender, Tab).SelectTab()
        End If

        ' A right click shows the menu at the click point, relative to the clicked tab, and only
        ' if the parent has a menu set.
        If e.Button = MouseButtons.Right And CType(Parent, TWBPTabs).TabContextMenu IsNot Nothing Then
            CType(Parent, TWBPTabs).TabContextMenu.Show(CType(sender, Control), e.Location)
        End If

    End Sub

#End Region

End Class
