/*
 * Sends mail over SMTP and keeps a row in a Jet database for every attempt. The constructor checks
 * the activation code, and only then does it resolve the two database paths, copying each from its
 * template when missing. Every public method returns early when not activated. EmailCreateAndSend
 * shows EmailForm, and on OK SendAndRecord inserts a row with Sent = 0 and stores the addressees.
 * SendKept then reads that row back, sends it through Send, and updates Sent, DateSent and
 * ErrorMessage. Outcomes travel as strings where "" means success, and are logged through ToLog
 * and shown through ToMessage.
 */
extern alias OleDb;
using System;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Net;
using System.Net.Mail;
using System.Windows.Forms;
using OleDb::System.Data.OleDb;

namespace RALVORIA.Email
{
    /// <summary>
    /// The e-mail library: a mail composed in its own window and sent over SMTP with the settings
    /// that the program passes (the [Email] section of Velsavia.ini). Every mail is kept in
    /// EMailSent.mdb, sent or not, and its addresses in EMailDatabaseAddresses.mdb; both are made
    /// in the database folder from the templates (*_sjabloon.mdb) of the central config folder.
    /// </summary>
    public class RALVORIA_Email_Functions
    {
        /// <summary>
        /// The constructor compares with exact, case-sensitive string equality.
        /// </summary>
        private const string ActivationCodeEmail = "RALVORIA-EMAIL-4D9G-T7K2-X5M8";

        /// <summary>
        /// Set once in the constructor. When it is false, msDbSent and msDbAddresses stay "", and
        /// the public methods return before using them.
        /// </summary>
        private readonly bool mbActivated;
        private readonly string msDbSent = "";
        private readonly string msDbAddresses = "";

        public struct SendEmail_Result
        {
            public int Result;
            public string Message;
        }

        public struct SummarySentEmail_Result
        {
            public int Result;
            public string Message;
        }

        /// <summary>The SMTP settings of one call.</summary>
        internal class SmtpSettings
        {
            /// <summary>
            /// UseSSL and UseAuthentication are strings. Send turns each on only for exactly "1",
            /// and any other value, null included, means off.
            /// </summary>
            public string Server, FromAddress, FromName, ReplyToAddress, UseSSL, UseAuthentication, Account, Password;
            public int Port;
        }

        /// <summary>
        /// An empty or null path turns logging off entirely.
        /// </summary>
        public string LogFile { get; set; } = "";
        public bool ShowMessage { get; set; }
        public string SoftwareNaam { get; set; } = "";
        public Icon Icon { get; set; }
        /// <summary>
        /// "1" or "2" starts the touch keyboard whenever a TextBox of the library's windows gets
        /// focus. Any other value does nothing.
        /// </summary>
        public string ShowKeyboardDynamically { get; set; } = "0";
        public string DirTabTipKeyboard { get; set; } = "";
        /// <summary>
        /// A size of 0 or less leaves that control's font unchanged (see ApplyFonts).
        /// </summary>
        public float FontsizeControl { get; set; }
        public float FontsizeLabel { get; set; }
        public float FontsizeListbox { get; set; }
        public float FontsizeMenu { get; set; }
        public float FontsizeGrid { get; set; }

        /// <summary>
        /// ResultActivation tells whether the activation code matched. The folders end with a path
        /// separator.
        /// </summary>
        public RALVORIA_Email_Functions(string ActivationCode, ref bool ResultActivation, string DirConfigCentral, string DirConfig, string DirDatabase)
        {
            mbActivated = ActivationCode == ActivationCodeEmail;
            // The ref argument is written on every path, including the failing one.
            ResultActivation = mbActivated;
            if (!mbActivated) return;
            // Database returns the path even when no file could be made. A missing file then
            // surfaces as an open error, or as an empty result where File.Exists is checked first.
            msDbSent = Database(DirConfigCentral, DirDatabase, "EMailSent");
            msDbAddresses = Database(DirConfigCentral, DirDatabase, "EMailDatabaseAddresses");
        }

        /// <summary>False, with a message, when the server or the sender is missing.</summary>
        public bool ValidateEmailSettings(string SMTPServer, string FromAddress, string FromName)
        {
            string lsMissing = "";
            // Each missing item adds its own line. For example, an empty server and a blank name
            // give a message with two listed items.
            if (!mbActivated) lsMissing += "\r\n- RALVORIA.Email is not activated";
            if ((SMTPServer ?? "").Trim() == "") lsMissing += "\r\n- SMTP server";
            // IsAddress demands that the whole trimmed string be one bare address.
            if (!IsAddress(FromAddress)) lsMissing += "\r\n- e-mail adres van de afzender";
            if ((FromName ?? "").Trim() == "") lsMissing += "\r\n- naam van de afzender";
            if (lsMissing == "") return true;
            ToMessage("De e-mail instellingen zijn niet volledig:" + lsMissing, MessageBoxIcon.Information);
            return false;
        }

        /// <summary>
        /// Shows the mail window, filled with Subject, Body and Attachments, and sends the mail
        /// that the user writes there. Result 0 when sent, 1 when cancelled, 2 when sending failed
        /// (the mail is kept as not sent), -1 when not activated.
        /// </summary>
        public SendEmail_Result EmailCreateAndSend(string SMTPServer, int SMTPPort, string FromAddress, string FromName, string ReplyToAddress, string UseSSL, string UseAuthentication, string CredentialsAccount, string CredentialsPassword, string Subject, string Body, string[] Attachments)
        {
            SendEmail_Result lResult = new SendEmail_Result { Result = -1, Message = "RALVORIA.Email is not activated" };
            if (!mbActivated) return lResult;
            using (EmailForm lForm = new EmailForm(this, Subject, Body, Attachments))
            {
                // Any close other than OK counts as cancelled, whether by the Cancel button,
                // Escape or the window's close box.
                if (lForm.ShowDialog() != DialogResult.OK)
                {
                    lResult.Result = 1;
                    lResult.Message = "";
                    return lResult;
                }
                try
                {
                    // SMTP failures come back as the returned text. Database exceptions from the
                    // insert, the ID read, the address update or the final update are thrown
                    // instead and caught below.
                    lResult.Message = SendAndRecord(Settings(SMTPServer, SMTPPort, FromAddress, FromName, ReplyToAddress, UseSSL, UseAuthentication, CredentialsAccount, CredentialsPassword), lForm.ToAddress, lForm.Subject, lForm.Body, lForm.Attachments);
                }
                catch (Exception ex)
                {
                    lResult.Message = ex.Message;
                }
            }
            // An empty message gives 0 and any text gives 2, so a caught exception also counts as
            // a failed send.
            lResult.Result = lResult.Message == "" ? 0 : 2;
            if (lResult.Result == 2) ToMessage("De e-mail is niet verzonden:\r\n" + lResult.Message, MessageBoxIcon.Exclamation);
            return lResult;
        }

        /// <summary>
        /// Shows the mails kept in EMailSent.mdb; the mails not sent yet can be sent again there with
        /// these settings. The window opens on screen StartupScreenIndex (-1: the program's choice).
        /// </summary>
        public SummarySentEmail_Result EmailSummaryOfSentEmail(string SMTPServer, int SMTPPort, string FromAddress, string FromName, string ReplyToAddress, string UseSSL, string UseAuthentication, string CredentialsAccount, string CredentialsPassword, int StartupScreenIndex)
        {
            SummarySentEmail_Result lResult = new SummarySentEmail_Result { Result = -1, Message = "RALVORIA.Email is not activated" };
            if (!mbActivated) return lResult;
            try
            {
                using (EmailSummaryForm lForm = new EmailSummaryForm(this, Settings(SMTPServer, SMTPPort, FromAddress, FromName, ReplyToAddress, UseSSL, UseAuthentication, CredentialsAccount, CredentialsPassword)))
                {
                    // An index outside the screen list, such as 2 on a two-screen system, keeps
                    // the form's default start position.
                    if (StartupScreenIndex > -1 && StartupScreenIndex < Screen.AllScreens.Length)
                    {
                        lForm.StartPosition = FormStartPosition.Manual;
                        // The top-left corner of the working area, which excludes the taskbar.
                        lForm.Location = Screen.AllScreens[StartupScreenIndex].WorkingArea.Location;
                    }
                    lForm.ShowDialog();
                }
                // Result is 0 whatever happened inside the window. Resend outcomes reach the user
                // only through the message in EmailSummaryForm.
                lResult.Result = 0;
                lResult.Message = "";
            }
            catch (Exception ex)
            {
                // This mostly catches a failure to open or read EMailSent.mdb in the form's
                // constructor.
                lResult.Result = 2;
                lResult.Message = ex.Message;
                ToMessage(ex.Message, MessageBoxIcon.Exclamation);
            }
            return lResult;
        }

        /// <summary>The number of kept mails that are not sent yet.</summary>
        public int EmailCountNumberOfNotSentMail()
        {
            // 0 is returned for a missing file, for an error and for a real count of zero alike.
            if (!mbActivated || !File.Exists(msDbSent)) return 0;
            try
            {
                using (OleDbConnection lConnection = Open(msDbSent))
                using (OleDbCommand lCommand = new OleDbCommand("SELECT COUNT(*) FROM EmailSent WHERE Sent = 0", lConnection))
                {
                    return Convert.ToInt32(lCommand.ExecuteScalar());
                }
            }
            catch (Exception ex)
            {
                ToLog("EmailCountNumberOfNotSentMail: " + ex.Message);
                return 0;
            }
        }

        /// <summary>
        /// Keeps the mail as not sent, sends it, and marks it sent. Returns "" when sent, else why not.
        /// </summary>
        internal string SendAndRecord(SmtpSettings Settings, string ToAddress, string Subject, string Body, string[] Attachments)
        {
            // The row is written with Sent = 0 before any sending, so a mail that fails stays kept
            // and can be resent from the summary window.
            int liID;
            using (OleDbConnection lConnection = Open(msDbSent))
            {
                // OleDb parameters are positional: the "?" names are ignored, and the order of
                // AddWithValue must match the order of the placeholders. Sent and ErrorMessage are
                // given as literals.
                using (OleDbCommand lCommand = new OleDbCommand("INSERT INTO EmailSent (DateCreated, Sent, FromAddress, FromName, ToAddress, Subject, Body, Attachments, ErrorMessage) VALUES (?, 0, ?, ?, ?, ?, ?, ?, '')", lConnection))
                {
                    // Attachment paths are joined with '|'. For example, {"C:\a.pdf", "C:\b.txt"}
                    // is stored as "C:\a.pdf|C:\b.txt", and null is stored as "". SendKept splits
                    // them again.
                    foreach (object lValue in new object[] { DateTime.Now, Settings.FromAddress, Settings.FromName, ToAddress, Subject, Body, string.Join("|", Attachments ?? new string[0]) })
                        lCommand.Parameters.AddWithValue("?", lValue);
                    lCommand.ExecuteNonQuery();
                }
                // The highest ID, read on the same connection right after the insert, is taken as
                // the ID of the row just added.
                using (OleDbCommand lCommand = new OleDbCommand("SELECT MAX(ID) FROM EmailSent", lConnection))
                    liID = Convert.ToInt32(lCommand.ExecuteScalar());
            }
            // Addresses are stored before sending, so they are offered again even when the send
            // fails.
            KeepAddresses(ToAddress);
            return SendKept(Settings, liID);
        }

        /// <summary>Sends the kept mail ID and marks it sent, or keeps why it failed.</summary>
        internal string SendKept(SmtpSettings Settings, int ID)
        {
            // The mail is sent from the stored row, not from the caller's values. An ID that has
            // no row makes Rows[0] throw.
            DataRow lMail = ReadMails("SELECT * FROM EmailSent WHERE ID = ?", ID).Rows[0];
            // An empty Attachments column gives an empty array because of RemoveEmptyEntries.
            string lsError = Send(Settings, lMail["ToAddress"].ToString(), lMail["Subject"].ToString(), lMail["Body"].ToString(), lMail["Attachments"].ToString().Split(new[] { '|' }, StringSplitOptions.RemoveEmptyEntries));
            using (OleDbConnection lConnection = Open(msDbSent))
            using (OleDbCommand lCommand = new OleDbCommand("UPDATE EmailSent SET Sent = ?, DateSent = ?, ErrorMessage = ? WHERE ID = ?", lConnection))
            {
                // On success the row gets Sent = 1, the current time and an empty error. On
                // failure it gets Sent = 0, a null DateSent and the reason, so a later successful
                // resend clears the old error.
                lCommand.Parameters.AddWithValue("?", lsError == "" ? 1 : 0);
                lCommand.Parameters.AddWithValue("?", lsError == "" ? (object)DateTime.Now : DBNull.Value);
                lCommand.Parameters.AddWithValue("?", lsError);
                lCommand.Parameters.AddWithValue("?", ID);
                lCommand.ExecuteNonQuery();
            }
            ToLog("E-mail " + ID + (lsError == "" ? " sent" : " not sent: " + lsError));
            return lsError;
        }

        /// <summary>
        /// Every exception is caught, whether from a bad address, a missing attachment or an SMTP
        /// failure, and turned into text. "" means sent.
        /// </summary>
        internal static string Send(SmtpSettings Settings, string ToAddress, string Subject, string Body, string[] Attachments)
        {
            try
            {
                using (MailMessage lMessage = new MailMessage())
                {
                    lMessage.From = new MailAddress(Settings.FromAddress, Settings.FromName);
                    foreach (string lsTo in ToAddress.Split(';'))
                        if (lsTo.Trim() != "") lMessage.To.Add(lsTo.Trim());
                    if ((Settings.ReplyToAddress ?? "") != "") lMessage.ReplyToList.Add(Settings.ReplyToAddress);
                    lMessage.Subject = Subject;
                    lMessage.Body = Body;
                    // new Attachment(path) opens the file, so a missing file throws here and ends
                    // up as the returned text. Disposing the MailMessage also disposes its
                    // attachments and releases the files.
                    foreach (string lsFile in Attachments) lMessage.Attachments.Add(new Attachment(lsFile));
                    using (SmtpClient lClient = new SmtpClient(Settings.Server, Settings.Port))
                    {
                        lClient.EnableSsl = Settings.UseSSL == "1";
                        if (Settings.UseAuthentication == "1") lClient.Credentials = new NetworkCredential(Settings.Account, Settings.Password);
                        lClient.Send(lMessage);
                    }
                }
                return "";
            }
            catch (Exception ex)
            {
                // The inner message is appended so that a cause wrapped inside an outer exception,
                // such as a socket error under an SmtpException, is kept.
                return ex.InnerException == null ? ex.Message : ex.Message + " " + ex.InnerException.Message;
            }
        }

        /// <summary>
        /// Values are bound in order to the "?" marks of Sql. Each call opens and closes its own
        /// connection, and the returned table stays usable afterwards.
        /// </summary>
        internal DataTable ReadMails(string Sql, params object[] Values)
        {
            DataTable lTable = new DataTable();
            using (OleDbConnection lConnection = Open(msDbSent))
            using (OleDbCommand lCommand = new OleDbCommand(Sql, lConnection))
            {
                foreach (object lValue in Values) lCommand.Parameters.AddWithValue("?", lValue);
                new OleDbDataAdapter(lCommand).Fill(lTable);
            }
            return lTable;
        }

        /// <summary>The addresses mailed before, the last used first.</summary>
        internal string[] ReadAddresses()
        {
            // A missing file gives an empty list. Other database errors propagate into the
            // EmailForm constructor.
            if (!File.Exists(msDbAddresses)) return new string[0];
            DataTable lTable = new DataTable();
            using (OleDbConnection lConnection = Open(msDbAddresses))
                new OleDbDataAdapter("SELECT Address FROM Addresses ORDER BY LastUsed DESC", lConnection).Fill(lTable);
            string[] lsAddresses = new string[lTable.Rows.Count];
            for (int i = 0; i < lsAddresses.Length; i++) lsAddresses[i] = lTable.Rows[i][0].ToString();
            return lsAddresses;
        }

        private void KeepAddresses(string ToAddress)
        {
            if (!File.Exists(msDbAddresses)) return;
            using (OleDbConnection lConnection = Open(msDbAddresses))
            {
                foreach (string lsAddress in ToAddress.Split(';'))
                {
                    if (lsAddress.Trim() == "") continue;
                    using (OleDbCommand lCommand = new OleDbCommand("DELETE FROM Addresses WHERE Address = ?", lConnection))
                    {
                        lCommand.Parameters.AddWithValue("?", lsAddress.Trim());
                        lCommand.ExecuteNonQuery();
                    }
                    using (OleDbCommand lCommand = new OleDbCommand("INSERT INTO Addresses (Address, LastUsed) VALUES (?, ?)", lConnection))
                    {
                        lCommand.Parameters.AddWithValue("?", lsAddress.Trim());
                        lCommand.Parameters.AddWithValue("?", DateTime.Now);
                        lCommand.ExecuteNonQuery();
                    }
                }
            }
        }

        /// <summary>
        /// The template is copied only when the target file is missing and the template exists, so
        /// an existing database is never overwritten. A copy error is only logged. For example,
        /// with the folder "D:\Data\" and the name "EMailSent", the target is
        /// D:\Data\EMailSent.mdb.
        /// </summary>
        private string Database(string DirConfigCentral, string DirDatabase, string Name)
        {
            string lsFile = DirDatabase + Name + ".mdb";
            string lsTemplate = DirConfigCentral + Name + "_sjabloon.mdb";
            try
            {
                if (!File.Exists(lsFile) && File.Exists(lsTemplate)) File.Copy(lsTemplate, lsFile);
            }
            catch (Exception ex)
            {
                ToLog("Database " + lsFile + ": " + ex.Message);
            }
            return lsFile;
        }

        /// <summary>
        /// The Jet 4.0 provider is only available to 32-bit processes. The connection is already
        /// open on return, so an open failure throws here, and the caller must dispose the
        /// connection.
        /// </summary>
        private static OleDbConnection Open(string File)
        {
            OleDbConnection lConnection = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + File);
            lConnection.Open();
            return lConnection;
        }

        /// <summary>
        /// The values are packed as given, without checks.
        /// </summary>
        private static SmtpSettings Settings(string SMTPServer, int SMTPPort, string FromAddress, string FromName, string ReplyToAddress, string UseSSL, string UseAuthentication, string CredentialsAccount, string CredentialsPassword)
        {
            return new SmtpSettings { Server = SMTPServer, Port = SMTPPort, FromAddress = FromAddress, FromName = FromName, ReplyToAddress = ReplyToAddress, UseSSL = UseSSL, UseAuthentication = UseAuthentication, Account = CredentialsAccount, Password = CredentialsPassword };
        }

        internal static bool IsAddress(string Address)
        {
            try
            {
                return (Address ?? "").Trim() != "" && new MailAddress(Address.Trim()).Address == Address.Trim();
            }
            catch (FormatException)
            {
                return false;
            }
        }

        /// <summary>The font sizes the program sets, on the library's windows.</summary>
        internal void ApplyFonts(Control Parent)
        {
            foreach (Control lControl in Parent.Controls)
            {
                // The size is chosen by control type. Types not listed, such as panels, get 0 and
                // keep their font. For example, a Button gets FontsizeControl, and a ComboBox gets
                // FontsizeListbox.
                float lfSize = lControl is Label ? FontsizeLabel : lControl is ListBox || lControl is ComboBox ? FontsizeListbox : lControl is DataGridView ? FontsizeGrid : lControl is ToolStrip ? FontsizeMenu : lControl is TextBox || lControl is Button ? FontsizeControl : 0;
                if (lfSize > 0) lControl.Font = new Font(lControl.Font.FontFamily, lfSize);
                // The handler is added on every call, so applying fonts twice to the same window
                // would start the keyboard twice.
                if (lControl is TextBox) lControl.Enter += (sender, e) => ShowKeyboard();
                // The recursion reaches controls nested in the layout panels.
                ApplyFonts(lControl);
            }
        }

        private void ShowKeyboard()
        {
            // "1" and "2" behave the same here.
            if (ShowKeyboardDynamically != "1" && ShowKeyboardDynamically != "2") return;
            try
            {
                // DirTabTipKeyboard is concatenated directly, so it must end with a path
                // separator. A failure to start is only logged.
                Process.Start(DirTabTipKeyboard + "TabTip.exe");
            }
            catch (Exception ex)
            {
                ToLog("ShowKeyboard: " + ex.Message);
            }
        }

        internal void ToMessage(string Text, MessageBoxIcon MessageIcon)
        {
            ToLog(Text);
            // The box has no owner window and is shown only when ShowMessage is set. The text is
            // logged either way.
            if (ShowMessage) MessageBox.Show(Text, SoftwareNaam, MessageBoxButtons.OK, MessageIcon);
        }

        internal void ToLog(string Text)
        {
            if ((LogFile ?? "") == "") return;
            try
            {
                // The time is formatted in the current culture. Write errors are swallowed so
                // logging never breaks the caller.
                File.AppendAllText(LogFile, DateTime.Now + " RALVORIA.Email: " + Text + "\r\n");
            }
            catch (Exception)
            {
            }
        }
    }
}
