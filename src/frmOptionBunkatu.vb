''' <summary>
''' A settings dialog for twelve numbered code and name pairs plus a start position and a length,
''' all kept in shared fields of basZenginAdd. Load copies those fields into the text boxes. Save
''' checks only the start and length, copies every box back and then calls Put_Sys_Bunkatu. Cancel
''' closes without writing anything. Both directions use the same index mapping, slots 1 to 12.
''' </summary>
Public Class frmOptionBunkatu

    ''' <summary>
    ''' No text box is copied back, so the shared basZenginAdd values keep what Load displayed.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim intRet As Integer

        ' Only start and length are validated; the twelve codes and names are stored as typed,
        ' empty text included. Either failure exits before any shared field changes, so a rejected
        ' save leaves every previous value intact.
        If basNetKyoutuu.Is_Numeric(txtStart.Text) = False Then
            MessageBox.Show("開始位置は数字を指定して下さい。", "指定エラー", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If basNetKyoutuu.Is_Numeric(txtLength.Text) = False Then
            MessageBox.Show("長さは数字を指定して下さい。", "指定エラー", _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Slots 1 to 12 line up with txtNumber01 to txtNumber12, the same mapping Load reads from.
        basZenginAdd.strBunkatuCode(1) = txtNumber01.Text
        basZenginAdd.strBunkatuCode(2) = txtNumber02.Text
        basZenginAdd.strBunkatuCode(3) = txtNumber03.Text
        basZenginAdd.strBunkatuCode(4) = txtNumber04.Text
        basZenginAdd.strBunkatuCode(5) = txtNumber05.Text
        basZenginAdd.strBunkatuCode(6) = txtNumber06.Text
        basZenginAdd.strBunkatuCode(7) = txtNumber07.Text
        basZenginAdd.strBunkatuCode(8) = txtNumber08.Text
        basZenginAdd.strBunkatuCode(9) = txtNumber09.Text
        basZenginAdd.strBunkatuCode(10) = txtNumber10.Text
        basZenginAdd.strBunkatuCode(11) = txtNumber11.Text
        basZenginAdd.strBunkatuCode(12) = txtNumber12.Text

        basZenginAdd.strBunkatuName(1) = txtName01.Text
        basZenginAdd.strBunkatuName(2) = txtName02.Text
        basZenginAdd.strBunkatuName(3) = txtName03.Text
        basZenginAdd.strBunkatuName(4) = txtName04.Text
        basZenginAdd.strBunkatuName(5) = txtName05.Text
        basZenginAdd.strBunkatuName(6) = txtName06.Text
        basZenginAdd.strBunkatuName(7) = txtName07.Text
        basZenginAdd.strBunkatuName(8) = txtName08.Text
        basZenginAdd.strBunkatuName(9) = txtName09.Text
        basZenginAdd.strBunkatuName(10) = txtName10.Text
        basZenginAdd.strBunkatuName(11) = txtName11.Text
        basZenginAdd.strBunkatuName(12) = txtName12.Text

        ' NumberStyles.Any lets signs, group separators and decimals through Double.Parse. CInt
        ' then rounds half to even, so "2.5" gives 2 and "3.5" gives 4. A value beyond the Integer
        ' range throws.
        basZenginAdd.intBunkatuStart = CInt(Double.Parse(txtStart.Text, Globalization.NumberStyles.Any))
        basZenginAdd.intBunkatuLen = CInt(Double.Parse(txtLength.Text, Globalization.NumberStyles.Any))

        ' This runs only after all fourteen fields are assigned, so it sees the complete new set;
        ' the form closes whatever intRet holds.
        intRet = basZenginAdd.Put_Sys_Bunkatu()

        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the current shared values, so reopening the dialog shows whatever was last saved or
    ''' loaded.
    ''' </summary>
    Private Sub frmOptionBunkatu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Forms.frmMain.Icon

        txtNumber01.Text = basZenginAdd.strBunkatuCode(1)
        txtNumber02.Text = basZenginAdd.strBunkatuCode(2)
        txtNumber03.Text = basZenginAdd.strBunkatuCode(3)
        txtNumber04.Text = basZenginAdd.strBunkatuCode(4)
        txtNumber05.Text = basZenginAdd.strBunkatuCode(5)
        txtNumber06.Text = basZenginAdd.strBunkatuCode(6)
        txtNumber07.Text = basZenginAdd.strBunkatuCode(7)
        txtNumber08.Text = basZenginAdd.strBunkatuCode(8)
        txtNumber09.Text = basZenginAdd.strBunkatuCode(9)
        txtNumber10.Text = basZenginAdd.strBunkatuCode(10)
        txtNumber11.Text = basZenginAdd.strBunkatuCode(11)
        txtNumber12.Text = basZenginAdd.strBunkatuCode(12)

        txtName01.Text = basZenginAdd.strBunkatuName(1)
        txtName02.Text = basZenginAdd.strBunkatuName(2)
        txtName03.Text = basZenginAdd.strBunkatuName(3)
        txtName04.Text = basZenginAdd.strBunkatuName(4)
        txtName05.Text = basZenginAdd.strBunkatuName(5)
        txtName06.Text = basZenginAdd.strBunkatuName(6)
        txtName07.Text = basZenginAdd.strBunkatuName(7)
        txtName08.Text = basZenginAdd.strBunkatuName(8)
        txtName09.Text = basZenginAdd.strBunkatuName(9)
        txtName10.Text = basZenginAdd.strBunkatuName(10)
        txtName11.Text = basZenginAdd.strBunkatuName(11)
        txtName12.Text = basZenginAdd.strBunkatuName(12)

        ' The whole numbers shown here pass Save's numeric check and parse back unchanged if left
        ' untouched.
        txtStart.Text = basZenginAdd.intBunkatuStart.ToString
        txtLength.Text = basZenginAdd.intBunkatuLen.ToString
    End Sub
End Class
