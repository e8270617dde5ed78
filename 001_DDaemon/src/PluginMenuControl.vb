Imports B_Alt_TalbeNex_PluginInterface

''' <summary>
''' Implements ITalbeNexAgent by reporting the current user from AppState, building database query
''' objects, and letting callers add and remove named buttons on the main form's toolbar and named
''' items on its context menu, with the item name used as the key throughout.
''' </summary>
Public NotInheritable Class PluginMenuControl
    Implements ITalbeNexAgent

    Public ToolButtons As New List(Of ToolStripButton)
    ''' <summary>
    ''' Holds every image passed to AddButton or AddMenu, each tagged with its owner's name; both
    ''' Add methods check these tags for name clashes and both Delete methods purge entries by tag.
    ''' </summary>
    Public ButtonImages As New List(Of Image)
    ''' <summary>
    ''' Context-menu items added by AddMenu; DeleteMenu removes entries from it.
    ''' </summary>
    Public MenuItems As New List(Of ToolStripMenuItem)
    ''' <summary>
    ''' Toolbar buttons added by AddButton; whether it is empty decides when the two plugin
    ''' separators are created or removed.
    ''' </summary>
    Public ToolButtonItems As New List(Of ToolStripButton)

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Function GetCurrUserLogin() As String Implements ITalbeNexAgent.GetCurrUserLogin

        Return AppState.UserName
    End Function

#Region "MethodsAgent"
    ''' <summary>
    ''' Read straight from the TrastedConnection setting on each call.
    ''' </summary>
    Public Function IsCurrUserOSAuth() As Boolean Implements ITalbeNexAgent.IsCurrUserOSAuth
        Return My.Settings.TrastedConnection
    End Function

    Public Function GetCurrUserID() As Integer Implements ITalbeNexAgent.GetCurrUserID
        Return AppState.ProfileId
    End Function

    ''' <summary>
    ''' Builds a new query object on each call, using the server and database settings with
    ''' surrounding spaces trimmed, a fixed agent login, and a password derived from the stored
    ''' encrypted password.
    ''' </summary>
    Public Function CreateQuery() As IB_Alt_Query Implements ITalbeNexAgent.CreateQuery
        Dim SQLServer = My.Settings.SQLServer.Trim()
        Dim DataBase = My.Settings.DataBase.Trim()
        Dim DDPluginAgentUser As String = "PLUGIN_AGENT_LOGIN"

        Dim pers As New DDLaminaria.Personality(AppState.EncryptedPassword)
        Dim DDPluginAgentPassword As String = pers.GetTalbeNexPassword()

        Return New B_Alt_dbQuery.B_Alt_Query(SQLServer, DataBase, False, DDPluginAgentUser, DDPluginAgentPassword)
    End Function


    ''' <summary>
    ''' Returns an unattached new button, with nothing registered, if Name is already an image tag
    ''' or a tracked button name; otherwise stores the tagged images and, if the toolbar exists,
    ''' inserts the button.
    ''' </summary>
    Public Function AddButton(ByVal Name As String, ByVal Text As String, ByVal ToolBarPic24 As Image, ByVal ToolBarPic32 As Image, ByVal ToolBarPic48 As Image) As ToolStripButton Implements ITalbeNexAgent.AddButton
        Dim NewTSB As New ToolStripButton
        Dim el As Image
        Dim tsb As ToolStripButton

        'Контролируем уникальность имени
        For Each el In ButtonImages
            ' ButtonImages is shared with AddMenu, so an image registered under a menu name also
            ' blocks a button of that name.
            If (el.Tag = Name) Then Return NewTSB
        Next
        For Each tsb In ToolButtonItems
            If (tsb.Name = Name) Then Return NewTSB
        Next

        If (ToolBarPic24 IsNot Nothing) Then
            ToolBarPic24.Tag = Name
            ButtonImages.Add(ToolBarPic24)
        End If
        If (ToolBarPic32 IsNot Nothing) Then
            ToolBarPic32.Tag = Name
            ButtonImages.Add(ToolBarPic32)
        End If
        If (ToolBarPic48 IsNot Nothing) Then
            ToolBarPic48.Tag = Name
            ButtonImages.Add(ToolBarPic48)
        End If

        ' Find searches only direct children of the form; if no MainToolStrip is found, the images
        ' stay registered but the returned button is on no toolbar.
        If (AppState.MainForm.Controls.Find("MainToolStrip", False) IsNot Nothing) AndAlso (AppState.MainForm.Controls.Find("MainToolStrip", False).Length > 0) Then
            Dim TB As ToolStrip = AppState.MainForm.Controls.Find("MainToolStrip", False)(0)

            Dim TSS As ToolStripSeparator
            Dim TSS2 As ToolStripSeparator

            NewTSB.Text = Text
            NewTSB.Name = Name
            NewTSB.Visible = True
            NewTSB.DisplayStyle = ToolStripItemDisplayStyle.Text

            ' Only the image whose size matches the toolbar's scaling height is used, and then as
            ' image-only; e.g. height 32 with only a 24 image supplied leaves a text button.
            Select Case TB.ImageScalingSize.Height
                Case 24
                    If (ToolBarPic24 IsNot Nothing) Then
                        NewTSB.Image = ToolBarPic24
                        NewTSB.DisplayStyle = ToolStripItemDisplayStyle.Image
                    End If
                Case 32
                    If (ToolBarPic32 IsNot Nothing) Then
                        NewTSB.Image = ToolBarPic32
                        NewTSB.DisplayStyle = ToolStripItemDisplayStyle.Image
                    End If
                Case 48
                    If (ToolBarPic48 IsNot Nothing) Then
                        NewTSB.Image = ToolBarPic48
                        NewTSB.DisplayStyle = ToolStripItemDisplayStyle.Image
                    End If
            End Select

            ' On the first button, both separators are inserted at 11, leaving TSS2 at 11 and TSS
            ' at 12; the button at 12 then sits between them. Later buttons also go to 12, so the
            ' newest comes first. The toolbar needs at least 11 items or Insert throws.
            If (ToolButtonItems.Count = 0) Then
                TSS = New ToolStripSeparator
                TSS2 = New ToolStripSeparator
                TSS.Name = "TSSpluginsAgent"
                TSS2.Name = "TSSpluginsAgent2"

                TB.Items.Insert(11, TSS)
                TB.Items.Insert(11, TSS2)

                TB.Items.Insert(12, NewTSB)
            Else
                TB.Items.Insert(12, NewTSB)
            End If

            ' Looks the item up by key, which returns the button just inserted.
            ToolButtonItems.Add(TB.Items(Name))

        End If
        Return NewTSB
    End Function

    ''' <summary>
    ''' Purges images tagged Name even when no such button exists, then removes the button and, once
    ''' no tracked buttons remain, both separators.
    ''' </summary>
    Public Sub DeleteButton(ByVal Name As String) Implements ITalbeNexAgent.DeleteButton
        Dim NewPicDelList As New List(Of Image)
        Dim el As Image
        For Each el In ButtonImages
            If (el.Tag = Name) Then
                NewPicDelList.Add(el)
            End If
        Next
        ' Matches are collected first because removing from a List while For Each walks it throws.
        For Each el In NewPicDelList
            ButtonImages.Remove(el)
        Next

        If (AppState.MainForm.Controls.Find("MainToolStrip", False) IsNot Nothing) AndAlso (AppState.MainForm.Controls.Find("MainToolStrip", False).Length > 0) Then
            Dim TB As ToolStrip = AppState.MainForm.Controls.Find("MainToolStrip", False)(0)
            Dim tbList As ToolStripItem() = TB.Items.Find(Name, True)
            Dim tssList As ToolStripItem()
            If (tbList.Length > 0) Then
                ToolButtonItems.Remove(tbList(0))
                TB.Items.RemoveByKey(Name)
            End If

            ' Also runs when Name matched nothing, so it clears separators whenever the tracked
            ' list is empty.
            If (ToolButtonItems.Count = 0) Then
                tssList = TB.Items.Find("TSSpluginsAgent", True)
                If (tssList.Length > 0) Then
                    TB.Items.RemoveByKey("TSSpluginsAgent")
                End If
                tssList = TB.Items.Find("TSSpluginsAgent2", True)
                If (tssList.Length > 0) Then
                    TB.Items.RemoveByKey("TSSpluginsAgent2")
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Mirrors AddButton for the main form's context menu: a name clash with an image tag or
    ''' tracked menu item returns an unattached item and changes nothing.
    ''' </summary>
    Public Function AddMenu(ByVal Name As String, ByVal Text As String, ByVal ToolBarPic24 As Image, ByVal ToolBarPic32 As Image, ByVal ToolBarPic48 As Image) As ToolStripMenuItem Implements ITalbeNexAgent.AddMenu
        Dim NewTSMI As New ToolStripMenuItem
        Dim el As Image
        Dim tsmi As ToolStripMenuItem

        'Контролируем уникальность имени
        For Each el In ButtonImages
            If (el.Tag = Name) Then Return NewTSMI
        Next
        For Each tsmi In MenuItems
            If (tsmi.Name = Name) Then Return NewTSMI
        Next

        If (ToolBarPic24 IsNot Nothing) Then
            ToolBarPic24.Tag = Name
            ButtonImages.Add(ToolBarPic24)
        End If
        If (ToolBarPic32 IsNot Nothing) Then
            ToolBarPic32.Tag = Name
            ButtonImages.Add(ToolBarPic32)
        End If
        If (ToolBarPic48 IsNot Nothing) Then
            ToolBarPic48.Tag = Name
            ButtonImages.Add(ToolBarPic48)
        End If

        ' No check is made here that the form has a context menu.
        Dim CM As ContextMenuStrip = AppState.MainForm.ContextMenu

        NewTSMI = New ToolStripMenuItem
        NewTSMI.Text = Text
        NewTSMI.Name = Name
        NewTSMI.Visible = True
        NewTSMI.DisplayStyle = ToolStripItemDisplayStyle.Text

        ' Menu items keep their text and add the size-matched image, so the style becomes
        ' ImageAndText rather than image-only.
        Select Case CM.ImageScalingSize.Height
            Case 24
                If (ToolBarPic24 IsNot Nothing) Then
                    NewTSMI.Image = ToolBarPic24
                    NewTSMI.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                End If
            Case 32
                If (ToolBarPic32 IsNot Nothing) Then
                    NewTSMI.Image = ToolBarPic32
                    NewTSMI.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                End If
            Case 48
                If (ToolBarPic48 IsNot Nothing) Then
                    NewTSMI.Image = ToolBarPic48
                    NewTSMI.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                End If
        End Select


        ' Every item goes to index 7, so newer items appear above older ones; the menu needs at
        ' least 7 items.
        CM.Items.Insert(7, NewTSMI)

        MenuItems.Add(CM.Items(Name))
        Return NewTSMI
    End Function

    ''' <summary>
    ''' Purges images tagged Name, then removes the first item found under that key from the menu
    ''' and from MenuItems.
    ''' </summary>
    Public Sub DeleteMenu(ByVal Name As String) Implements ITalbeNexAgent.DeleteMenu
        Dim NewPicDelList As New List(Of Image)
        Dim el As Image
        For Each el In ButtonImages
            If (el.Tag = Name) Then
                NewPicDelList.Add(el)
            End If
        Next
        For Each el In NewPicDelList
            ButtonImages.Remove(el)
        Next

        Dim cm As ContextMenuStrip = AppState.MainForm.ContextMenu
        Dim miList As ToolStripItem() = cm.Items.Find(Name, True)
        If (miList.Length > 0) Then
            cm.Items.RemoveByKey(Name)
            MenuItems.Remove(CType(miList(0), ToolStripMenuItem))
        End If
    End Sub
#End Region

End Class
