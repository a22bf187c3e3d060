/*
 * Two modal windows used by RALVORIA_Email_Functions. EmailForm collects the addressees, subject,
 * body and attachment paths. It closes with OK only after Send_Click has checked the address list,
 * and the caller then reads its properties. EmailSummaryForm fills a grid from the kept mails and
 * resends the unsent ones through SendKept, reloading the grid afterwards. Both forms take their
 * icon, font sizes and message title from the library object passed in.
 */
using System;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace RALVORIA.Email
{
    /// <summary>The mail window: addressees (those mailed before offered), subject, text and attachments.</summary>
    internal class EmailForm : Form
    {
        private readonly RALVORIA_Email_Functions mEmail;
        /// <summary>
        /// The combo box keeps its default editable style, so the user can type new addresses or
        /// pick one used before. Several addresses are separated by ';'.
        /// </summary>
        internal readonly ComboBox cmbTo = new ComboBox { Dock = DockStyle.Fill };
        internal readonly TextBox txtSubject = new TextBox { Dock = DockStyle.Fill };
        internal readonly TextBox txtBody = new TextBox { Dock = DockStyle.Fill, Multiline = true, ScrollBars = ScrollBars.Vertical };
        internal readonly ListBox lstAttachments = new ListBox { Dock = DockStyle.Fill };
        internal readonly Button btnSend = new Button { Text = "Verzenden", AutoSize = true };

        public EmailForm(RALVORIA_Email_Functions Email, string Subject, string Body, string[] Attachments)
        {
            mEmail = Email;
            Text = "E-mail verzenden";
            Icon = Email.Icon;
            Size = new Size(760, 600);
            StartPosition = FormStartPosition.CenterScreen;
            // ReadAddresses lists the most recently used address first. It gives an empty array
            // when the addresses database file is missing.
            cmbTo.Items.AddRange(Email.ReadAddresses());
            txtSubject.Text = Subject ?? "";
            txtBody.Text = Body ?? "";
            // Attachments may be null. A null Subject or Body becomes an empty box.
            if (Attachments != null) lstAttachments.Items.AddRange(Attachments);

            Button lAdd = new Button { Text = "Bijlage toevoegen", AutoSize = true };
            lAdd.Click += (sender, e) =>
            {
                // Every chosen path is appended, and duplicates are not filtered out.
                using (OpenFileDialog lDialog = new OpenFileDialog { Multiselect = true })
                    if (lDialog.ShowDialog(this) == DialogResult.OK) lstAttachments.Items.AddRange(lDialog.FileNames);
            };
            Button lRemove = new Button { Text = "Bijlage verwijderen", AutoSize = true };
            // SelectedIndex is -1 when nothing is selected, so the click then does nothing.
            lRemove.Click += (sender, e) => { if (lstAttachments.SelectedIndex > -1) lstAttachments.Items.RemoveAt(lstAttachments.SelectedIndex); };
            // A button with DialogResult Cancel closes the modal form with Cancel, which
            // EmailCreateAndSend reports as result 1. Through CancelButton, Escape does the same.
            Button lCancel = new Button { Text = "Annuleren", AutoSize = true, DialogResult = DialogResult.Cancel };
            // btnSend has no DialogResult of its own, so the form stays open until Send_Click has
            // accepted the addresses.
            btnSend.Click += Send_Click;
            CancelButton = lCancel;

            FlowLayoutPanel lButtons = new FlowLayoutPanel { Dock = DockStyle.Fill, AutoSize = true };
            lButtons.Controls.AddRange(new Control[] { btnSend, lCancel, lAdd, lRemove });
            TableLayoutPanel lTable = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 2, RowCount = 5 };
            lTable.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            lTable.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100));
            // Rows 0 and 1 size to their content, row 2 (body) takes all the remaining height, row
            // 3 (attachments) is fixed at 90 pixels, and row 4 holds the buttons. The height value
            // of 100 only matters for the Percent row.
            foreach (SizeType lType in new[] { SizeType.AutoSize, SizeType.AutoSize, SizeType.Percent, SizeType.Absolute, SizeType.AutoSize })
                lTable.RowStyles.Add(new RowStyle(lType, lType == SizeType.Absolute ? 90 : 100));
            lTable.Controls.Add(new Label { Text = "Aan", AutoSize = true }, 0, 0);
            lTable.Controls.Add(cmbTo, 1, 0);
            lTable.Controls.Add(new Label { Text = "Onderwerp", AutoSize = true }, 0, 1);
            lTable.Controls.Add(txtSubject, 1, 1);
            lTable.Controls.Add(new Label { Text = "Bericht", AutoSize = true }, 0, 2);
            lTable.Controls.Add(txtBody, 1, 2);
            lTable.Controls.Add(new Label { Text = "Bijlagen", AutoSize = true }, 0, 3);
            lTable.Controls.Add(lstAttachments, 1, 3);
            lTable.Controls.Add(lButtons, 1, 4);
            Controls.Add(lTable);
            // ApplyFonts walks the control tree as it exists at that moment, so it must run after
            // every control has been added. Controls added later keep the default font.
            Email.ApplyFonts(this);
        }

        /// <summary>
        /// Only the whole list is trimmed here. IsAddress and Send trim each separate entry.
        /// </summary>
        public string ToAddress => cmbTo.Text.Trim();
        public string Subject => txtSubject.Text;
        public string Body => txtBody.Text;
        /// <summary>
        /// Cast&lt;string&gt; holds because items are only ever added from string arrays.
        /// </summary>
        public string[] Attachments => lstAttachments.Items.Cast<string>().ToArray();

        private void Send_Click(object sender, EventArgs e)
        {
            string[] lsAddresses = ToAddress.Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
            if (lsAddresses.Length == 0 || lsAddresses.Any(lsAddress => !RALVORIA_Email_Functions.IsAddress(lsAddress)))
            {
                MessageBox.Show(this, "Vul een of meer geldige e-mail adressen in, gescheiden door ';'.", mEmail.SoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Information);
                cmbTo.Focus();
                return;
            }
            // Setting DialogResult on a modal form closes it, and ShowDialog then returns OK.
            DialogResult = DialogResult.OK;
        }
    }

    /// <summary>The mails kept in EMailSent.mdb, the latest first; those not sent can be sent again.</summary>
    internal class EmailSummaryForm : Form
    {
        private readonly RALVORIA_Email_Functions mEmail;
        private readonly RALVORIA_Email_Functions.SmtpSettings mSettings;
        internal readonly DataGridView dgvMails = new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells };
        internal readonly Button btnResend = new Button { Text = "Niet verzonden e-mails opnieuw verzenden", AutoSize = true };

        public EmailSummaryForm(RALVORIA_Email_Functions Email, RALVORIA_Email_Functions.SmtpSettings Settings)
        {
            mEmail = Email;
            mSettings = Settings;
            Text = "Verzonden e-mails";
            Icon = Email.Icon;
            Size = new Size(900, 500);
            btnResend.Click += Resend_Click;
            Button lClose = new Button { Text = "Sluiten", AutoSize = true, DialogResult = DialogResult.Cancel };
            CancelButton = lClose;
            FlowLayoutPanel lButtons = new FlowLayoutPanel { Dock = DockStyle.Bottom, AutoSize = true };
            lButtons.Controls.AddRange(new Control[] { btnResend, lClose });
            Controls.Add(dgvMails);
            // The Fill grid is added before the Bottom panel, so the panel is docked first and the
            // grid fills only the space left above it.
            Controls.Add(lButtons);
            Email.ApplyFonts(this);
            // Loading in the constructor means a database error is thrown out of new
            // EmailSummaryForm, where EmailSummaryOfSentEmail catches it.
            LoadMails();
        }

        private void LoadMails()
        {
            // The column aliases become the Dutch grid headers. Descending ID puts the newest row
            // first.
            dgvMails.DataSource = mEmail.ReadMails("SELECT ID, DateCreated AS Aangemaakt, DateSent AS Verzonden, ToAddress AS Aan, Subject AS Onderwerp, ErrorMessage AS Fout FROM EmailSent ORDER BY ID DESC");
        }

        private void Resend_Click(object sender, EventArgs e)
        {
            int liSent = 0, liNotSent = 0;
            // The IDs are read into a DataTable before the loop, so the updates made by SendKept
            // cannot disturb the iteration.
            foreach (DataRow lRow in mEmail.ReadMails("SELECT ID FROM EmailSent WHERE Sent = 0").Rows)
            {
                // "" means sent. A failed mail keeps Sent = 0 and gets its new error text.
                if (mEmail.SendKept(mSettings, Convert.ToInt32(lRow["ID"])) == "") liSent++;
                else liNotSent++;
            }
            LoadMails();
            // For example, three unsent mails of which two go out give "2 e-mail(s) verzonden, 1
            // niet verzonden.". The text is always logged and shown only when ShowMessage is set.
            mEmail.ToMessage(liSent + " e-mail(s) verzonden, " + liNotSent + " niet verzonden.", MessageBoxIcon.Information);
        }
    }
}
