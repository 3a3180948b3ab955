' Shows directory contacts in a list view, where each item's text identifies an account, and lets
' the user open, edit or delete them. Opening an item reads each attribute through
' ActiveDirectoryAttributes with the domain and credentials held in the Friend fields. It fills a
' ContactDialog with those values and, on OK, writes the fields back one at a time through
' SaveChanges. Deleting goes through ContactDirectory at _LdapLocation instead. The remaining
' handlers only change how the list is shown. Those fields must be set before an item is opened or
' deleted, and _Status carries progress text for the save.
Imports System.Text.RegularExpressions
Imports DomainsInfo.DomainsInfo
Imports DomainsInfo

Public Class ContactBrowser

#Region "initialize"

    ''' <summary>
    ''' Passed with _Username and _Password to every attribute read and write; deleting uses
    ''' _LdapLocation rather than this value.
    ''' </summary>
    Friend _Domain As String
    Friend _Username As String
    Friend _Password As String
    ''' <summary>
    ''' Set to a progress message when a save starts, then to "error." or "done."; SaveChanges and
    ''' CtmOpen_Click both write it.
    ''' </summary>
    Friend _Status As String
    ''' <summary>
    ''' Location handed to ContactDirectory when deleting; the open and save paths do not use it.
    ''' </summary>
    Friend _LdapLocation As String

    ''' <summary>
    ''' listView1 is used right after InitializeComponent, so that call must come first.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        ' settings this to true will make the listview organizes the items 
        ' automatically as space permits.
        Me.listView1.AutoArrange = False
    End Sub

#End Region

#Region " Methods "


    Private Sub CloseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub LargeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Switches the list to tile view; nothing here switches it back.
        Me.listView1.View = View.Tile
    End Sub

    Private Sub SmallToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    ''' <summary>
    ''' Flips AutoArrange and sets the menu check mark to the same value, so the check always
    ''' matches the list's state after a click.
    ''' </summary>
    Private Sub AutoArrangeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Me.listView1.AutoArrange = True Then
            Me.listView1.AutoArrange = False
            Me.AutoArrangeToolStripMenuItem.Checked = False
        Else
            Me.listView1.AutoArrange = True
            Me.AutoArrangeToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Does nothing with no selection; otherwise it works only on the first selected item, even if
    ''' several are selected.
    ''' </summary>
    Private Sub CtmOpen_Click(ByVal sender As Object, ByVal e As EventArgs)

        If Me.listView1.SelectedItems.Count > 0 Then
            Dim cUser As New ContactDialog(False, String.Empty)

            ' AppStarting is shown for the duration of the reads; each field below is a separate
            ' lookup of the same account, so the wait grows with the number of fields.
            System.Windows.Forms.Cursor.Current = Cursors.AppStarting

            cUser.txtFN.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.FirstName, _
             Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)
            cUser.txtInitials.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.Initials, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtLN.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.LastName, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtDisplayName.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.DisplayName, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtDescription.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.Description, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtOffice.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.Office, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtPhone.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.Phone, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtEmail.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.Email, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtURL.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.Url, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtAddress.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.Street_Address, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtPoBox.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.PO_Box, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            ' "l" and "c" are passed as raw attribute names. The save path below must use the same
            ' names.
            cUser.txtCity.Text = ActiveDirectoryAttributes.GetStringProperty("l", _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtState.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.State, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtPostal.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.Postal_Code, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            ' Joins two attributes as "name,code", for example "France" and "FR" give "France,FR",
            ' the form the save path splits back apart.
            cUser.cmbCountry.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.Country, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password) _
            + "," + ActiveDirectoryAttributes.GetStringProperty("c", _
             Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtHomePhone.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.Home_Phone, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtPager.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.Pager, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtMobile.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.MobilePhone, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtFax.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.Fax, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtSipPhone.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.SIP_Phone, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            ' split the combined user attributes (msn, skype and others)
            Try
                ' The combined value holds nine parts separated by "@@". For
                ' "a@@b@@c@@d@@e@@f@@g@@h@@i@@", the split gives ten parts, the last one empty and
                ' ignored. If fewer parts come back or an assignment throws, the empty Catch stops
                ' the filling there: fields already set keep their values and the rest stay blank.
                Dim userAttributeValues As String() = Regex.Split(ActiveDirectoryAttributes.GetStringProperty(UserAttributes.UserAttributes, _
                Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password), "@@")
                cUser.txtMSN.Text = userAttributeValues(0)
                cUser.txtSkype.Text = userAttributeValues(1)
                cUser.txtYM.Text = userAttributeValues(2)
                ' The birthday is stored as the picker's text, so reading and writing go through
                ' the same text form.
                cUser.dtpBirthday.Text = userAttributeValues(3)
                cUser.txtCarPark.Text = userAttributeValues(4)
                cUser.txtNric.Text = userAttributeValues(5)
                cUser.txtCompanyReg.Text = userAttributeValues(6)
                cUser.txtCompanyType.Text = userAttributeValues(7)
                cUser.txtCarplate.Text = userAttributeValues(8)
            Catch
            End Try

            cUser.txtCompany.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.Company, _
                     Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtTitle.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.Title, _
                     Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtDepartment.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.Department, _
                     Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            cUser.txtNotes.Text = ActiveDirectoryAttributes.GetStringProperty(UserAttributes.Notes, _
                 Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)

            ' The cursor is restored before the modal dialog so the user sees a normal pointer
            ' while editing.
            System.Windows.Forms.Cursor.Current = Cursors.Default

            cUser.ShowDialog(Me)

            ' Only OK leads to writing; any other result discards the edits.
            If cUser.DialogResult = Windows.Forms.DialogResult.OK Then
                ' Overwriting _Status here also clears an "error." left by an earlier save. The
                ' check after the writes then reflects only this save.
                _Status = "Commiting the changes to account " _
                + Me.listView1.SelectedItems(0).Text + "..."
                Try
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    ' Each field is written as its own call, so a failure on one field does not
                    ' stop the others. The fields written before a failure stay changed.
                    SaveChanges(UserAttributes.FirstName, cUser.txtFN.Text)
                    SaveChanges(UserAttributes.Initials, cUser.txtInitials.Text)
                    SaveChanges(UserAttributes.LastName, cUser.txtLN.Text)
                    SaveChanges(UserAttributes.DisplayName, cUser.txtDisplayName.Text)
                    SaveChanges(UserAttributes.Description, cUser.txtDescription.Text)
                    SaveChanges(UserAttributes.Office, cUser.txtOffice.Text)
                    SaveChanges(UserAttributes.Phone, cUser.txtPhone.Text)
                    SaveChanges(UserAttributes.Email, cUser.txtEmail.Text)
                    SaveChanges(UserAttributes.Url, cUser.txtURL.Text)
                    SaveChanges(UserAttributes.Street_Address, cUser.txtAddress.Text)
                    SaveChanges(UserAttributes.PO_Box, cUser.txtPoBox.Text)
                    SaveChanges("l", cUser.txtCity.Text)
                    SaveChanges(UserAttributes.State, cUser.txtState.Text)
                    SaveChanges(UserAttributes.Postal_Code, cUser.txtPostal.Text)
                    ' A two-letter code after a comma is split off. For "France,FR" (length 9),
                    ' Country gets Substring(0, 6) = "France" and c gets Substring(7, 2) = "FR".
                    ' A name without a comma, as chosen from the list, is saved as Country alone;
                    ' any other text with a comma, such as "France," or ",", saves nothing.
                    If cUser.cmbCountry.Text.Length > 3 AndAlso _
                        cUser.cmbCountry.Text.Chars(cUser.cmbCountry.Text.Length - 3) = ","c Then
                        SaveChanges(UserAttributes.Country, cUser.cmbCountry.Text.Substring(0, _
                                    cUser.cmbCountry.Text.Length - 3))
                        SaveChanges("c", cUser.cmbCountry.Text.Substring( _
                                            cUser.cmbCountry.Text.Length - 2, 2))
                    ElseIf cUser.cmbCountry.Text.IndexOf(","c) < 0 Then
                        SaveChanges(UserAttributes.Country, cUser.cmbCountry.Text)
                    End If
                    SaveChanges(UserAttributes.Home_Phone, cUser.txtHomePhone.Text)
                    SaveChanges(UserAttributes.Pager, cUser.txtPager.Text)
                    SaveChanges(UserAttributes.MobilePhone, cUser.txtMobile.Text)
                    SaveChanges(UserAttributes.Fax, cUser.txtFax.Text)
                    SaveChanges(UserAttributes.SIP_Phone, cUser.txtSipPhone.Text)

                    ' string up the user data 
                    Dim userdata As String = String.Empty
                    userdata = cUser.txtMSN.Text + "@@"
                    userdata += cUser.txtSkype.Text + "@@"
                    userdata += cUser.txtYM.Text + "@@"
                    userdata += cUser.dtpBirthday.Text + "@@"
                    userdata += cUser.txtCarPark.Text + "@@"
                    userdata += cUser.txtNric.Text + "@@"
                    userdata += cUser.txtCompanyReg.Text + "@@"
                    userdata += cUser.txtCompanyType.Text + "@@"
                    userdata += cUser.txtCarplate.Text + "@@"
                    SaveChanges(UserAttributes.UserAttributes, userdata)

                    SaveChanges(UserAttributes.Company, cUser.txtCompany.Text)
                    SaveChanges(UserAttributes.Title, cUser.txtTitle.Text)
                    SaveChanges(UserAttributes.Department, cUser.txtDepartment.Text)
                    SaveChanges(UserAttributes.Notes, cUser.txtNotes.Text)

                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    ' SaveChanges shows each attribute that failed and marks the status, so
                    ' "done." is set only when every attribute was written.
                    If _Status <> "error." Then _Status = "done."
                Catch ex As Exception
                    _Status = "error."
                    MessageBox.Show(ex.ToString, String.Empty, MessageBoxButtons.OK, _
                     MessageBoxIcon.Error)
                End Try
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here
            ' whether or not changes were saved.
            cUser.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Empty values are skipped, so clearing a field in the dialog leaves the stored value
    ''' unchanged. The target account is read from the current selection at call time. A failed
    ''' write is shown and sets the status to "error."; the other fields are still saved.
    ''' </summary>
    Private Sub SaveChanges(ByVal userAttribute As String, ByVal userAttributeValue As String)
        ' The length check also means a value can never be cleared through this method.
        If userAttributeValue.Length > 0 Then
            Try
                ' The account is looked up from the selection at the moment of each call. If
                ' nothing is selected, the indexing throws inside this Try and is reported like a
                ' failed write.
                ActiveDirectoryAttributes.SetStringProperty(userAttribute, userAttributeValue, _
                             Me.listView1.SelectedItems(0).Text, _Domain, _Username, _Password)
            Catch ex As Exception
                _Status = "error."
                MessageBox.Show(ex.Message, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A failed delete is shown and the item stays; with nothing selected, nothing happens.
    ''' </summary>
    Private Sub CtmDelete_Click(ByVal sender As Object, ByVal e As EventArgs)

        Try
            ' With nothing selected, indexing SelectedItems(0) throws before the question is
            ' shown, and control jumps to the Catch.
            Dim result As DialogResult = MessageBox.Show("Are you sure, you want remove the account " _
                        + Me.listView1.SelectedItems(0).Text + " from the domain's central address book?", _
                        String.Empty, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If result = DialogResult.Yes Then
                ' Deletion uses ContactDirectory with _LdapLocation and the stored credentials,
                ' not the domain-based calls used for reading and saving.
                Dim ldapEngine As New ContactDirectory(_LdapLocation, _Username, _Password)
                ldapEngine.DeleteContact(listView1.SelectedItems(0).Text)
                ' The item is removed from the list only after DeleteContact returns. If the
                ' delete throws, this line is skipped and the list still matches the directory.
                Me.listView1.SelectedItems(0).Remove()
            End If

        Catch ex As Exception
            ' The Count check keeps an empty selection silent. A real failure with an item
            ' selected is shown to the user.
            If Me.listView1.SelectedItems.Count > 0 Then MessageBox.Show(ex.Message, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub CtmClose_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub CtmRefresh_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Refresh only repaints the list and does not reload contacts from the directory; focus is
        ' then returned to the list.
        Me.listView1.Refresh()
        Me.listView1.Focus()
    End Sub

    Private Sub GroupsByLettersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Toggles grouping on each click; no menu check mark is changed here.
        If Me.listView1.ShowGroups = False Then
            Me.listView1.ShowGroups = True
        Else
            Me.listView1.ShowGroups = False
        End If

    End Sub

    Private Sub OrderByToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Any order other than Ascending, including None, becomes Ascending, so the first click on
        ' an unsorted list sorts it ascending. Later clicks alternate between the two orders.
        If Me.listView1.Sorting = SortOrder.Ascending Then
            Me.listView1.Sorting = SortOrder.Descending
        Else
            Me.listView1.Sorting = SortOrder.Ascending
        End If
    End Sub

#End Region

End Class
