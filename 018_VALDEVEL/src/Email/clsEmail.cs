/*
 * Sends emails for a company, picking a desktop Outlook client through COM interop or an SMTP
 * server from the delivery settings stored on that company's record. The public entry points check
 * the subject, body and recipients, load the company row through clsCompany, and add each problem
 * as a clsBLLMessage to the caller's list before handing off to the SMTP or Outlook helpers. The
 * SendEmail overloads then write an audit entry per recipient through clsAudit. Recipients travel
 * as one semicolon-separated string: some helpers split it into one To address plus CC copies,
 * others put the whole string on the To line. A PDF password routine and a placeholder
 * substitution routine for subject and body templates sit alongside, and the only state kept
 * between calls is the clsValidate field.
 */
using VALRAVAN;
using IXVENOR.Datasets.Standard;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Mail;
using System.Diagnostics;
using GalneRen;

using PdfSharp.Pdf.Security;
using PdfSharp.Pdf;
using PdfSharp.Pdf.IO;
using System.Runtime.InteropServices;
using GalneRen.Generic;
using GalneRen.Payroll;

namespace VALDEVEL.Email
{
    /// <summary>
    /// Holds no per-send state, so one instance can serve many sends; each method builds its own
    /// data tables, mail objects and Outlook objects.
    /// </summary>
    public class clsEmail
    {
        //Try out sending an email to company contact.
        public bool SendEmailToCompanyContact(int vlngPKCompany, string vstrSubject, string vstrBody, ref List<clsBLLMessage> rlsBLLError, string vstrAttachmentLocation = "")
        {
            //Default value true.
            bool blnSuccessful = true;

            //Declarations.
            clsCompany objCompany = new clsCompany();
            // Filled by GetCompanyRow further down; only its first row is ever read.
            dstCompany.tblCompanyDataTable dtblCompany = new dstCompany.tblCompanyDataTable();
            dstCompany.tblCompanyRow drowCompany;

            // One message object whose fields are filled in just before it is added to the
            // caller's list in whichever branch reports a problem.
            clsBLLMessage objBLLError = new clsBLLMessage();

            // Exceptions are rethrown, not turned into messages. That includes SMTP failures,
            // because the SMTP helper is called below without its own try block, so a failed SMTP
            // send surfaces to the caller as an exception.
            try
            {
                //If there is no email subject specified.
                if (vstrSubject == "")
                {
                    // Only an exactly empty string counts as missing, so a null or whitespace-only
                    // subject is not caught here. Both checks run before the flag is tested, so a
                    // call with neither subject nor body gets two entries.
                    objBLLError.MessageDescription = "No email subject specified.";
                    objBLLError.MessageType = clsEnum.enmMessageType.Error;
                    rlsBLLError.Add(objBLLError);
                    blnSuccessful = false;
                }

                //If there is no email body specified.
                if (vstrBody == "")
                {
                    objBLLError.MessageDescription = "No email body specified.";
                    objBLLError.MessageType = clsEnum.enmMessageType.Error;
                    rlsBLLError.Add(objBLLError);
                    blnSuccessful = false;
                }

                // The company lookup and any send happen only when both the subject and the body
                // passed the checks above.
                if (blnSuccessful)
                {
                    //Get the company details.
                    objCompany.GetCompanyRow(vlngPKCompany, ref dtblCompany);

                    //If data has been found.
                    if (dtblCompany.Rows.Count > 0)
                    {
                        // Only the first row is used, even if the table holds more than one.
                        drowCompany = (dstCompany.tblCompanyRow)dtblCompany.Rows[0];

                        //If no contact email address has been specified.
                        if (drowCompany.strEmailAddress == "")
                        {
                            // An empty contact address is reported as a warning, not an error,
                            // with the company name as the location so the user can see which
                            // company record needs the address.
                            objBLLError.MessageLocation = "Company: " + drowCompany.strCompanyName;
                            objBLLError.MessageTitle = "No email recipient specified.";
                            objBLLError.MessageDescription = "A company email address has not been provided in Company Maintenance.";
                            objBLLError.MessageType = clsEnum.enmMessageType.Warning;
                            rlsBLLError.Add(objBLLError);

                            blnSuccessful = false;
                        }
                        else
                        {
                            //If it is a valid email.
                            if (objValidate.ValidEmail(drowCompany.strEmailAddress))
                            {
                                //If no delivery method has been specified.
                                if (drowCompany.lngEmailDeliveryMethodEnum == (long)clsEnum.enmEmailDeliveryMethod.None)
                                {
                                    // With no delivery method set, nothing is sent and the method
                                    // returns false with this warning.
                                    objBLLError.MessageLocation = "Company: " + drowCompany.strCompanyName;
                                    objBLLError.MessageTitle = "Delivery method not specified.";
                                    objBLLError.MessageDescription = "No email delivery method specified is Company Maintenance.";
                                    objBLLError.MessageType = clsEnum.enmMessageType.Warning;
                                    rlsBLLError.Add(objBLLError);

                                    blnSuccessful = false;
                                }
                                //Else if it is a desktop email.
                                else if (drowCompany.lngEmailDeliveryMethodEnum == (long)clsEnum.enmEmailDeliveryMethod.Desktop)
                                {
                                    // Both branches call the same helper, which only attaches when
                                    // the path is non-empty, so passing "" or the real path gives
                                    // the same result as a single call would.
                                    if (vstrAttachmentLocation == "")
                                    {
                                        // Uses the process-check variant, which reuses a running
                                        // Outlook instance. It returns false only when Outlook
                                        // reports the operation aborted; any other Outlook failure
                                        // throws out of this method.
                                        if (!SendEmailViaOutlookWithOutlookProcessCheck(drowCompany.strEmailAddress, vstrSubject, vstrBody, ""))
                                        {
                                            objBLLError.MessageLocation = "Company: " + drowCompany.strCompanyName;
                                            objBLLError.MessageDescription = "Unable to send via Outlook.";
                                            objBLLError.MessageType = clsEnum.enmMessageType.Warning;
                                            rlsBLLError.Add(objBLLError);

                                            blnSuccessful = false;
                                        }
                                    }
                                    else
                                    {
                                        if (!SendEmailViaOutlookWithOutlookProcessCheck(drowCompany.strEmailAddress, vstrSubject, vstrBody, vstrAttachmentLocation))
                                        {
                                            objBLLError.MessageLocation = "Company: " + drowCompany.strCompanyName;
                                            objBLLError.MessageDescription = "Unable to send via Outlook.";
                                            objBLLError.MessageType = clsEnum.enmMessageType.Warning;
                                            rlsBLLError.Add(objBLLError);

                                            blnSuccessful = false;
                                        }
                                    }
                                }
                                //Else it is an SMTP email.
                                else
                                {
                                    //If it is a valid sender email.
                                    if (objValidate.ValidEmail(drowCompany.strEmailSenderAddress))
                                    {
                                        // The SMTP helper's return value is not read here. It
                                        // either returns true or throws, so an SMTP failure leaves
                                        // this method as an exception rather than as a message in
                                        // the list.
                                        if (vstrAttachmentLocation == "")
                                        {
                                            // The company contact address is the recipient, while
                                            // strEmailSenderAddress and strEmailSenderName form
                                            // the From address. The server, port, login and SSL
                                            // flag all come from the same company row.
                                            SendEmailViaSMTP(drowCompany.strEmailSmtpServer, drowCompany.lngEmailSmtpPortNo, drowCompany.strEmailLoginName, drowCompany.strEmailLoginPassword, drowCompany.strEmailSenderName, drowCompany.strEmailAddress, vstrSubject, vstrBody, drowCompany.strEmailSenderAddress, drowCompany.blnEmailSmtpSSL, "");
                                        }
                                        else
                                        {
                                            SendEmailViaSMTP(drowCompany.strEmailSmtpServer, drowCompany.lngEmailSmtpPortNo, drowCompany.strEmailLoginName, drowCompany.strEmailLoginPassword, drowCompany.strEmailSenderName, drowCompany.strEmailAddress, vstrSubject, vstrBody, drowCompany.strEmailSenderAddress, drowCompany.blnEmailSmtpSSL, vstrAttachmentLocation);
                                        }
                                    }
                                    else
                                    {
                                        // The sender address is validated only on the SMTP path.
                                        // The location includes the bad address so the user can
                                        // see which value failed.
                                        objBLLError.MessageLocation = "Company: " + drowCompany.strCompanyName + " | Email: " + drowCompany.strEmailSenderAddress;
                                        objBLLError.MessageTitle = "Invalid Email Address";
                                        objBLLError.MessageDescription = "The SMTP sender email address for this company is invalid.";
                                        objBLLError.MessageType = clsEnum.enmMessageType.Warning;
                                        rlsBLLError.Add(objBLLError);

                                        blnSuccessful = false;
                                    }
                                }
                            }
                            else
                            {
                                // Reached when the contact address is non-empty but fails
                                // clsValidate.ValidEmail; no delivery method is looked at in this
                                // case.
                                objBLLError.MessageLocation = "Company: " + drowCompany.strCompanyName + " | Email: " + drowCompany.strEmailAddress;
                                objBLLError.MessageTitle = "Invalid Email Address";
                                objBLLError.MessageDescription = "The email address of the company contact is invalid.";
                                objBLLError.MessageType = clsEnum.enmMessageType.Warning;
                                rlsBLLError.Add(objBLLError);

                                blnSuccessful = false;
                            }

                        }
                    }
                    else
                    {
                        // An unknown company key is reported as an error, not a warning, and
                        // nothing is sent.
                        objBLLError.MessageDescription = "Company not found.";
                        objBLLError.MessageType = clsEnum.enmMessageType.Error;
                        rlsBLLError.Add(objBLLError);

                        blnSuccessful = false;
                    }
                }

            }
            catch (Exception ex)
            {
                // Rethrows whatever escaped the checks above, such as failures from the company
                // lookup, Outlook or SMTP.
                throw ex; 
            
            }

            // True only when every check passed and the chosen send path reported no failure.
            return blnSuccessful;
        }


        //Send an email.
        public bool SendEmail(int vlngPKCompany, string vstrSubject, string vstrBody, string vstrRecipient, string strFunctionSource, ref List<clsBLLMessage> rlsBLLError, string vstrAttachmentLocation = "")
        {
            //Default value true.
            bool blnSuccessful = true;
            //Declarations.
            clsCompany objCompany = new clsCompany();
            dstCompany.tblCompanyDataTable dtblCompany = new dstCompany.tblCompanyDataTable();
            dstCompany.tblCompanyRow drowCompany;
            // Filled by splitting the recipient string and used only for validation. The raw
            // vstrRecipient string, not the cleaned entries, is what gets passed on to the Outlook
            // and SMTP helpers and to the audit.
            List<string> lsRecipients = new List<string>();
            // Holds each address with its spaces removed by CleanEmail, for validation only.
            string strcleanEmail= "";

            
            // Writes one audit entry per recipient once the send outcome is known.
            clsAudit objAudit = new clsAudit();

            // Exceptions are rethrown to the caller, except SMTP send failures, which the inner
            // try blocks below turn into warnings.
            try
            {
                //If there is no email subject specified.
                if (vstrSubject == "")
                { rlsBLLError.Add(new clsBLLMessage("No email subject specified.", clsEnum.enmMessageType.Error)); blnSuccessful = false; }

                //If there is no email body specified.
                if (vstrBody == "")
                { rlsBLLError.Add(new clsBLLMessage("No email body specified.", clsEnum.enmMessageType.Error)); blnSuccessful = false; }

                // The company lookup, send and audit run only when both subject and body are
                // non-empty; otherwise the method returns false with no audit entry.
                if (blnSuccessful)
                {
                    //Get the company details.
                    objCompany.GetCompanyRow(vlngPKCompany, ref dtblCompany);

                    //If data has been found.
                    if (dtblCompany.Rows.Count > 0)
                    {
                        // Only the first company row is read.
                        drowCompany = (dstCompany.tblCompanyRow)dtblCompany.Rows[0];

                        //Split up into a string list.
                        lsRecipients = vstrRecipient.Split(';').ToList();

                        //Loop through all recipients and check their validity.
                        foreach (string strEmail in lsRecipients)
                        {
                            //Clean the email address.
                            strcleanEmail = CleanEmail(strEmail);

                            if (strcleanEmail != "")
                            {
                                //If it is a valid email.
                                if (!objValidate.ValidEmail(strcleanEmail))
                                {
                                    // Each invalid address adds its own warning, and the loop
                                    // keeps going so every bad address in the list is reported in
                                    // one pass.
                                    rlsBLLError.Add(new clsBLLMessage("Invalid Email Address", "Company: " + drowCompany.strCompanyName + " | Email: " + strcleanEmail, "The email address provided is invalid.", clsEnum.enmMessageType.Warning));
                                    blnSuccessful = false;
                                }
                            }
                        }

                        //If all recipients are valid.
                        if (blnSuccessful)
                        {
                            //If no delivery method has been specified.
                            if (drowCompany.lngEmailDeliveryMethodEnum == (long)clsEnum.enmEmailDeliveryMethod.None)
                            {
                                // Checked only after all recipients passed. With no delivery
                                // method set, nothing is sent and the failure audit below records
                                // this message.
                                rlsBLLError.Add(new clsBLLMessage("No email delivery method specified.", clsEnum.enmMessageType.Warning));
                                blnSuccessful = false;
                            }
                            //Else if it is a desktop email.
                            else if (drowCompany.lngEmailDeliveryMethodEnum == (long)clsEnum.enmEmailDeliveryMethod.Desktop)
                            {
                                // Both branches call the same Outlook helper. It attaches only for
                                // a non-empty path, so the split gives the same result as one
                                // call.
                                if (vstrAttachmentLocation == "")
                                {
                                    // Newlines become <br/> because the Outlook helper sets an
                                    // HTML body. This is the plain SendEmailViaOutlook overload,
                                    // which creates its own Outlook Application object and splits
                                    // the recipients into To plus CC.
                                    if (!SendEmailViaOutlook(vstrRecipient, vstrSubject, vstrBody.Replace(Environment.NewLine, "<br/>"), ""))
                                    {
                                        // False from the Outlook helper means Outlook reported the
                                        // send aborted; other Outlook errors throw and go straight
                                        // to the outer catch.
                                        rlsBLLError.Add(new clsBLLMessage("Unable to send via Outlook.", clsEnum.enmMessageType.Warning));
                                        blnSuccessful = false;
                                    }
                                }
                                else
                                {
                                    if (!SendEmailViaOutlook(vstrRecipient, vstrSubject, vstrBody.Replace(Environment.NewLine, "<br/>"), vstrAttachmentLocation))
                                    {
                                        rlsBLLError.Add(new clsBLLMessage("Unable to send via Outlook.", clsEnum.enmMessageType.Warning));
                                        blnSuccessful = false;
                                    }
                                }
                            }
                            //Else it is an SMTP email.
                            else
                            {
                                //If it is a valid sender email.
                                if (objValidate.ValidEmail(drowCompany.strEmailSenderAddress))
                                {
                                    // Both branches call the same SMTP overload; an empty path
                                    // means no attachment is added.
                                    if (vstrAttachmentLocation == "")
                                    {
                                        // Unlike SendEmailToCompanyContact, SMTP exceptions here
                                        // are caught and turned into a warning carrying the
                                        // exception text, so the audit below still runs. The body
                                        // is converted to <br/> here; the helper's own newline
                                        // replacement then finds nothing left to change.
                                        try
                                        { SendEmailViaSMTP(drowCompany.strEmailSmtpServer, drowCompany.lngEmailSmtpPortNo, drowCompany.strEmailLoginName, drowCompany.strEmailLoginPassword, drowCompany.strEmailSenderName, vstrRecipient, vstrSubject, vstrBody.Replace(Environment.NewLine, "<br/>"), drowCompany.strEmailSenderAddress, drowCompany.blnEmailSmtpSSL, ""); }
                                        catch (Exception exContact)
                                        {rlsBLLError.Add(new clsBLLMessage("Message failed to send", "Company: " + drowCompany.strCompanyName, exContact.Message, clsEnum.enmMessageType.Warning));
                                            blnSuccessful = false;}
                                    }
                                    else
                                    {
                                        try
                                        { SendEmailViaSMTP(drowCompany.strEmailSmtpServer, drowCompany.lngEmailSmtpPortNo, drowCompany.strEmailLoginName, drowCompany.strEmailLoginPassword, drowCompany.strEmailSenderName, vstrRecipient, vstrSubject, vstrBody.Replace(Environment.NewLine, "<br/>"), drowCompany.strEmailSenderAddress, drowCompany.blnEmailSmtpSSL, vstrAttachmentLocation); }
                                        catch (Exception exContact)
                                        {
                                            // The exception message becomes the description, so it
                                            // is what the failure audit embeds as the error text.
                                            rlsBLLError.Add(new clsBLLMessage("Message failed to send", "Company: " + drowCompany.strCompanyName, exContact.Message, clsEnum.enmMessageType.Warning));
                                            blnSuccessful = false;
                                        }
                                    }
                                }
                                else
                                {
                                    // An invalid sender address stops the SMTP send before any
                                    // connection is made.
                                    rlsBLLError.Add(new clsBLLMessage("Invalid Email Address", "Company: " + drowCompany.strCompanyName, "The SMTP sender email address for this company is invalid.", clsEnum.enmMessageType.Warning));
                                    blnSuccessful = false;
                                }
                            }

                        }
                    }
                    else
                    {
                        // After this branch or the ones above, an audit entry is written per
                        // recipient whether or not the send worked. On failure the description of
                        // the last message in the list is embedded; every path that clears the
                        // flag adds a message first, so that list entry exists.
                        rlsBLLError.Add(new clsBLLMessage("Company not found.", clsEnum.enmMessageType.Error));
                        blnSuccessful = false;
                    }

                    //Create the audit.
                    if (blnSuccessful)
                        objAudit.CreateAuditForEachEmailRecipient(0, vlngPKCompany, "Email Action - " + strFunctionSource + " Successfully emailed to ", vstrRecipient, "", "", false, ref rlsBLLError);
                    else
                        objAudit.CreateAuditForEachEmailRecipient(0, vlngPKCompany, "Email Action - " + strFunctionSource + " Email failed to send with error " + rlsBLLError[rlsBLLError.Count - 1].MessageDescription + " to ", vstrRecipient, "", "", false, ref rlsBLLError);
                }

            }
            catch (Exception ex)
            { 
                // Rethrows exceptions from the company lookup, Outlook, validation or audit.
                throw ex; 
            }

            //Return success/fail.
            return blnSuccessful;
        }

        //Send an email.
        public bool SendEmail(int vlngPKCompany, string vstrSubject, string vstrBody, string vstrRecipient, string strFunctionSource, ref List<clsBLLMessage> rlsBLLError, List<string> vlsAttachmentLocations)
        {
            //Default value true.
            bool blnSuccessful = true;
            //Declarations.
            clsCompany objCompany = new clsCompany();
            dstCompany.tblCompanyDataTable dtblCompany = new dstCompany.tblCompanyDataTable();
            dstCompany.tblCompanyRow drowCompany;
            // Reused for the missing delivery method and SMTP failure cases, and also used to call
            // ConvertSharedMessageToBLLMessage.
            clsBLLMessage objBLLError = new clsBLLMessage();
            // Passed by reference to the list-attachment Outlook helper and converted into
            // clsBLLMessage entries if that send fails.
            List<clsMessage> lsMessage = new List<clsMessage>();
            clsAudit objAudit = new clsAudit();
            List<string> lsRecipients = new List<string>();
            string strcleanEmail = "";

            // This overload does not check the subject or body for emptiness before looking up the
            // company.
            try
            {
                //Get the company details.
                objCompany.GetCompanyRow(vlngPKCompany, ref dtblCompany);

                //If data has been found.
                if (dtblCompany.Rows.Count > 0)
                {
                    // Only the first company row is read.
                    drowCompany = (dstCompany.tblCompanyRow)dtblCompany.Rows[0];

                    //Split up into a string list.
                    lsRecipients = vstrRecipient.Split(';').ToList();

                    //Loop through all recipients and check their validity.
                    foreach (string strEmail in lsRecipients)
                    {
                        //Clean the email address.
                        strcleanEmail = CleanEmail(strEmail);

                        // Blank entries, such as one left by a trailing semicolon, are skipped
                        // rather than reported.
                        if (strcleanEmail != "")
                        {
                            //If it is a valid email.
                            if (!objValidate.ValidEmail(strcleanEmail))
                            {
                                // Each invalid address adds a warning naming it, and the loop
                                // keeps going so all bad addresses are listed.
                                rlsBLLError.Add(new clsBLLMessage("Invalid Email Address", "Company: " + drowCompany.strCompanyName + " | Email: " + strcleanEmail, "The email address provided is invalid.", clsEnum.enmMessageType.Warning));
                                blnSuccessful = false;
                            }
                        }
                    }

                    //If no delivery method has been specified.
                    if (drowCompany.lngEmailDeliveryMethodEnum == (long)clsEnum.enmEmailDeliveryMethod.None)
                    {
                        // Tested regardless of the recipient checks, so a call can report both
                        // invalid addresses and a missing delivery method in one pass.
                        objBLLError.MessageDescription = "No email delivery method specified.";
                        objBLLError.MessageType = clsEnum.enmMessageType.Warning;
                        rlsBLLError.Add(objBLLError);

                        blnSuccessful = false;
                    }
                    //Else if it is a desktop email.
                    else if (blnSuccessful && drowCompany.lngEmailDeliveryMethodEnum == (long)clsEnum.enmEmailDeliveryMethod.Desktop)
                    {
                        // Runs only when the flag is still true, meaning every recipient passed.
                        // This helper puts the whole recipient string on the To line rather than
                        // splitting it into CC entries, and attaches each path in the list.
                        if (!SendEmailViaOutlook(vstrRecipient, vstrSubject, vstrBody.Replace(Environment.NewLine, "<br/>"), vlsAttachmentLocations, ref lsMessage))
                        {
                            // Converted helper messages go in before the generic Outlook warning,
                            // so that warning ends up last in the list, which is the entry the
                            // failure audit reads.
                            objBLLError.ConvertSharedMessageToBLLMessage(lsMessage, ref rlsBLLError);
                            rlsBLLError.Add(new clsBLLMessage("Unable to send via Outlook.", clsEnum.enmMessageType.Warning));

                            blnSuccessful = false;
                        }
                    }
                    //Else it is an SMTP email.
                    else if (blnSuccessful)
                    {
                        // Also runs only when recipients passed. No sender validation happens on
                        // this path: an invalid or empty sender address makes the MailAddress
                        // constructor throw inside the helper, and that lands in this catch.
                        try
                        { SendEmailViaSMTP(drowCompany.strEmailSmtpServer, drowCompany.lngEmailSmtpPortNo, drowCompany.strEmailLoginName, drowCompany.strEmailLoginPassword, drowCompany.strEmailSenderName, vstrRecipient, vstrSubject, vstrBody.Replace(Environment.NewLine, "</br>"), drowCompany.strEmailSenderAddress, drowCompany.blnEmailSmtpSSL, vlsAttachmentLocations); }
                        catch (Exception exContact)
                        {
                            // The location carries the sender address, since a bad sender or login
                            // is a common cause of the failure caught here.
                            objBLLError.MessageLocation = "Company: " + drowCompany.strCompanyName + " | Email: " + drowCompany.strEmailSenderAddress;
                            objBLLError.MessageTitle = "Message failed to send";
                            objBLLError.MessageDescription = exContact.Message;
                            objBLLError.MessageType = clsEnum.enmMessageType.Warning;
                            rlsBLLError.Add(objBLLError);

                            // The audit below still runs, and its failure text is this message's
                            // description, the exception text.
                            blnSuccessful = false;
                        }
                    }

                    //Create audit
                    if (blnSuccessful)
                        objAudit.CreateAuditForEachEmailRecipient(0, vlngPKCompany, "Email Action - " + strFunctionSource + " Successfully emailed to ", vstrRecipient, "", "", false, ref rlsBLLError);
                    else
                        objAudit.CreateAuditForEachEmailRecipient(0, vlngPKCompany, "Email Action - " + strFunctionSource + " Email failed to send with error " + rlsBLLError[rlsBLLError.Count - 1].MessageDescription + " to ", vstrRecipient, "", "", false, ref rlsBLLError);

                }
            }
            catch (Exception ex)
            { 
                // Rethrows exceptions from the company lookup, Outlook or audit; SMTP failures
                // were already turned into messages.
                throw ex; 
            }

            //Return success/fail.
            return blnSuccessful;
        }

        //Send an email via SMTP.
        private bool SendEmailViaSMTP(string vstrSMTPServer, int vlngSMTPPortNo, string vstrSMTPLoginName, string vstrSMTPLoginPassword, string vstrSenderName, string vstrRecipientEmail, string vstrEmailSubject, string vstrEmailBody, string vstrEmailSenderAddress, bool vblnEmailSmtpSSL, string vstrAttachmentLocation = "")
        {
            // A fresh client and message are built on every call, so no connection or settings
            // carry over between sends.
            SmtpClient objMailClient = new SmtpClient();
            MailMessage msgMail = new MailMessage();
            Attachment objAttachment = null;
            List<string> lsEmailAddresses = new List<string>();
            // Position counter for the CC loop, so the first split entry, already used as To, is
            // skipped.
            int intRow = 0;

            try
            {
                //"\r" is carriage return, "\n" is line feed, "\r\n" is combined. HTML format requires line breaks to be present using html <BR> tag.
                //Find and replace "\r\n" line break and carriage return with an html line break.
                vstrEmailBody = vstrEmailBody.Replace(Environment.NewLine, "<Br/>");


                // Default credentials are turned off so the company's stored login name and
                // password are what authenticate to the server.
                objMailClient.UseDefaultCredentials = false;
                objMailClient.Credentials = new NetworkCredential(vstrSMTPLoginName, vstrSMTPLoginPassword);
                objMailClient.Port = vlngSMTPPortNo;
                // Whether the connection uses SSL comes from the company's flag.
                objMailClient.EnableSsl = vblnEmailSmtpSSL;
                objMailClient.Host = vstrSMTPServer;



                msgMail = new MailMessage();
                // The display name is shown beside the sender address. A malformed address makes
                // MailAddress throw a FormatException, which is rethrown below.
                msgMail.From = new MailAddress(vstrEmailSenderAddress, vstrSenderName);
                // Entries are not trimmed here, unlike the space-stripped copies used for
                // validation upstream; MailAddressCollection parses each entry itself.
                lsEmailAddresses = vstrRecipientEmail.Split(';').ToList();

                // Split always returns at least one element, so the first entry always becomes the
                // To address; an empty recipient string makes this Add throw.
                if (lsEmailAddresses.Count > 0)
                { msgMail.To.Add(lsEmailAddresses[0]); }
                if (lsEmailAddresses.Count > 1)
                {
                    foreach (string strEmail in lsEmailAddresses)
                    {
                        if (intRow > 0)
                        {
                            if (strEmail != "")
                            { msgMail.CC.Add(strEmail); }
                        }
                        intRow++;
                    }
                }

                msgMail.Subject = vstrEmailSubject;
                // HTML mode is what makes the <Br/> tags inserted above render as line breaks.
                msgMail.IsBodyHtml = true;
                msgMail.Body = vstrEmailBody;

                //Only attach if an attachment has been specified.
                if (!String.IsNullOrEmpty(vstrAttachmentLocation))
                {
                    // The Attachment constructor opens the file at this path, so a missing or
                    // locked file throws before anything is sent.
                    objAttachment = new Attachment(vstrAttachmentLocation);
                    msgMail.Attachments.Add(objAttachment);
                }

                // Sends synchronously; a connection, authentication or rejection failure throws an
                // SmtpException, which is rethrown to the caller.
                objMailClient.Send(msgMail);

                // Disposing the message also releases its attachments and their file handles; this
                // runs only after a successful send.
                msgMail.Dispose();
            }
            catch (Exception ex)
            {
                //Manage the exception. 
                throw ex;
            }

            // Reached only when Send did not throw, so every failure reaches the caller as an
            // exception rather than false.
            return true;
        }

        //Send an email via SMTP.
        private bool SendEmailViaSMTP(string vstrSMTPServer, int vlngSMTPPortNo, string vstrSMTPLoginName, string vstrSMTPLoginPassword, string vstrSenderName, string vstrRecipientEmail, string vstrEmailSubject, string vstrEmailBody, string vstrEmailSenderAddress, bool vblnEmailSmtpSSL, List<string> vlsAttachmentLocation)
        {
            SmtpClient objMailClient = new SmtpClient();
            MailMessage msgMail = new MailMessage();
            Attachment objAttachment = null;
            List<string> lsEmailAddresses = new List<string>();

            try
            {
                //"\r" is carriage return, "\n" is line feed, "\r\n" is combined. HTML format requires line breaks to be present using html <BR> tag.
                //Find and replace "\r\n" line break and carriage return with an html line break.
                vstrEmailBody = vstrEmailBody.Replace(Environment.NewLine, "<Br/>");


                objMailClient.UseDefaultCredentials = false;
                objMailClient.Credentials = new NetworkCredential(vstrSMTPLoginName, vstrSMTPLoginPassword);
                objMailClient.Port = vlngSMTPPortNo;
                objMailClient.EnableSsl = vblnEmailSmtpSSL;
                objMailClient.Host = vstrSMTPServer;



                msgMail = new MailMessage();
                msgMail.From = new MailAddress(vstrEmailSenderAddress, vstrSenderName);
                lsEmailAddresses = vstrRecipientEmail.Split(';').ToList();

                if (lsEmailAddresses.Count > 0)
                { msgMail.To.Add(lsEmailAddresses[0]); }
                if (lsEmailAddresses.Count > 1)
                {
                    // Starting at index 1 skips the To address, giving the same To and CC split as
                    // the counter loop in the single-attachment overload.
                    for (int intRow1 = 1; intRow1 < lsEmailAddresses.Count; intRow1++)
                    {
                        if ((lsEmailAddresses[intRow1].ToString()) != "")
                        { msgMail.CC.Add(lsEmailAddresses[intRow1]); }
                    }
                }

                msgMail.Subject = vstrEmailSubject;
                msgMail.IsBodyHtml = true;
                msgMail.Body = vstrEmailBody;

                // Each path becomes an attachment, in list order. An empty list sends with no
                // attachments; a null list throws inside the try and is rethrown.
                foreach (string strAttachmentLocation in vlsAttachmentLocation)
                {
                    objAttachment = new Attachment(strAttachmentLocation);
                    msgMail.Attachments.Add(objAttachment);
                }

                // Any SMTP failure throws from here and is rethrown; the callers in this class
                // catch it and turn it into a message.
                objMailClient.Send(msgMail);

                msgMail.Dispose();
            }
            catch (Exception ex)
            {
                //Manage the exception. 
                throw ex;
            }

            // Reached only after a successful send.
            return true;
        }

        
        //Send an email via Outlook.
        public bool SendEmailViaOutlook(string vstrRecipientEmail, string vstrEmailSubject, string vstrEmailBody, string vstrAttachmentLocation = "")
        {
            bool blnSuccessful = true;

            // Created before the try block, so a failure to start or connect to Outlook is not
            // checked against the abort message below and reaches the caller directly.
            Microsoft.Office.Interop.Outlook.Application objOutlook = new Microsoft.Office.Interop.Outlook.Application();
            Microsoft.Office.Interop.Outlook.MailItem objOutlookMsg = objOutlook.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem) as Microsoft.Office.Interop.Outlook.MailItem;
            // The message's recipient collection, used below to add each CC entry.
            Microsoft.Office.Interop.Outlook.Recipients objOutlookRecips = (Microsoft.Office.Interop.Outlook.Recipients)objOutlookMsg.Recipients;

            int intRow = 0;
            List<string> lsEmailAddresses = new List<string>();

            try
            {
                //Obtain the email addresses.
                lsEmailAddresses = vstrRecipientEmail.Split(';').ToList();

                //Set the recipient.
                if (lsEmailAddresses.Count > 0)
                    objOutlookMsg.To = lsEmailAddresses[0];
                    
                //Set the secondary recipients.
                if (lsEmailAddresses.Count > 1)
                {
                    // The first entry was already put on the To line, so the counter skips index 0
                    // and only later non-empty entries become CC recipients.
                    foreach (string strEmail in lsEmailAddresses)
                    {
                        if (intRow > 0)
                        {
                            if (strEmail != "")
                            {
                                Microsoft.Office.Interop.Outlook.Recipient objrecip = (Microsoft.Office.Interop.Outlook.Recipient)objOutlookRecips.Add(strEmail);
                                objrecip.Type = (int)Microsoft.Office.Interop.Outlook.OlMailRecipientType.olCC;
                                // Asks Outlook to match the entry against its address book before
                                // the message is sent.
                                objrecip.Resolve();
                            }
                        }
                        intRow++;
                    }
                }

                //Compose the main body.
                objOutlookMsg.Subject = vstrEmailSubject;
                // The body is set as HTML, which is why callers convert newlines to <br/> before
                // calling.
                objOutlookMsg.HTMLBody = vstrEmailBody;
                objOutlookMsg.BodyFormat = Microsoft.Office.Interop.Outlook.OlBodyFormat.olFormatHTML;


                //Only attach if an attachment has been specified.
                if (!String.IsNullOrEmpty(vstrAttachmentLocation))
                {
                    // olByValue attaches a copy of the file's contents taken now, not a link to
                    // the path.
                    objOutlookMsg.Attachments.Add(vstrAttachmentLocation, Microsoft.Office.Interop.Outlook.OlAttachmentType.olByValue, Type.Missing, Type.Missing);
                }


                // Only an exception whose message matches the abort text exactly is turned into a
                // false result; every other exception is rethrown.
                objOutlookMsg.Send();
            }
            catch (Exception ex)
            {
                //The cancel button has been clicked.
                if (ex.Message == "Operation aborted (Exception from HRESULT: 0x80004004 (E_ABORT))")
                { blnSuccessful = false; }
                else
                { throw ex; }
            }

            // False only for the aborted case; a completed send returns true.
            return blnSuccessful;
        }

        //Send an email via Outlook.
        public bool SendEmailViaOutlook(string vstrRecipientEmail, string vstrEmailSubject, string vstrEmailBody, List<string> vlsAttachmentLocation, ref List<clsMessage> rlsMessage)
        {
            bool blnSuccessful = true;

            // Always creates a new Application object instead of looking for a running Outlook
            // process.
            Microsoft.Office.Interop.Outlook.Application objOutlook = new Microsoft.Office.Interop.Outlook.Application();
            Microsoft.Office.Interop.Outlook.MailItem objOutlookMsg = objOutlook.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem) as Microsoft.Office.Interop.Outlook.MailItem;
            Microsoft.Office.Interop.Outlook.Attachments objOutlookAttachments = objOutlookMsg.Attachments;

            try
            {
                //Compose the main body.
                objOutlookMsg.Subject = vstrEmailSubject;
                objOutlookMsg.HTMLBody = vstrEmailBody;
                objOutlookMsg.BodyFormat = Microsoft.Office.Interop.Outlook.OlBodyFormat.olFormatHTML;
                // The whole recipient string goes on the To line, so in this overload no address
                // becomes a CC recipient.
                objOutlookMsg.To = vstrRecipientEmail;

                //Attach each specified attachment.
                foreach (string strAttachmentLocation in vlsAttachmentLocation)
                { objOutlookMsg.Attachments.Add(strAttachmentLocation, Microsoft.Office.Interop.Outlook.OlAttachmentType.olByValue, Type.Missing, Type.Missing); }

                // Exceptions from Send or from adding attachments are filtered the same way: only
                // the exact abort message becomes false, and anything else is rethrown.
                objOutlookMsg.Send();
            }
            catch (Exception ex)
            {
                //The cancel button has been clicked.
                if (ex.Message == "Operation aborted (Exception from HRESULT: 0x80004004 (E_ABORT))")
                { blnSuccessful = false; }
                else
                { throw ex; }
            }

            return blnSuccessful;
        }


        /// <summary>
        /// Works like the single-attachment SendEmailViaOutlook, but reuses an Outlook instance
        /// that is already running when one is found. The whole recipient string goes on the To
        /// line, without a CC split.
        /// </summary>
        public bool SendEmailViaOutlookWithOutlookProcessCheck(string vstrRecipientEmail, string vstrEmailSubject, string vstrEmailBody, string vstrAttachmentLocation = "")
        {
            bool blnSuccessful = true;

            Microsoft.Office.Interop.Outlook.Application objOutlook;
            Microsoft.Office.Interop.Outlook.MailItem objOutlookMsg;

            try
            {
                //Check which process we need to use.
                Process[] arrOutlook = System.Diagnostics.Process.GetProcessesByName("OUTLOOK");
                // Counts processes named OUTLOOK; any count above zero means a running instance is
                // looked up instead of creating a new one.
                var intRequiredProcessNoFound = arrOutlook.Length;
                
                if (intRequiredProcessNoFound != 0)
                {
                      // Gets the running Outlook object from the COM running object table. If the
                      // result is not an Outlook Application, the as cast yields null and
                      // CreateItem below throws; that exception does not match the abort text, so
                      // it is rethrown.
                      objOutlook = Marshal.GetActiveObject("Outlook.Application") as Microsoft.Office.Interop.Outlook.Application; 
                }
                else
                    objOutlook = new Microsoft.Office.Interop.Outlook.Application(); //Outlook Object

                // Unlike the plain helpers, the Outlook object and the mail item are created
                // inside the try, so startup failures also pass through the abort check.
                objOutlookMsg = objOutlook.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem) as Microsoft.Office.Interop.Outlook.MailItem;

                //Compose the main body.
                objOutlookMsg.Subject = vstrEmailSubject;
                objOutlookMsg.HTMLBody = vstrEmailBody;
                objOutlookMsg.BodyFormat = Microsoft.Office.Interop.Outlook.OlBodyFormat.olFormatHTML;
                // The whole semicolon-separated string is given to Outlook as the To line.
                objOutlookMsg.To = vstrRecipientEmail;
                
                //Only attach if an attachment has been specified.
                if (!String.IsNullOrEmpty(vstrAttachmentLocation))
                {
                    // Attaches a copy of the file only when a path was given.
                    objOutlookMsg.Attachments.Add(vstrAttachmentLocation, Microsoft.Office.Interop.Outlook.OlAttachmentType.olByValue, Type.Missing, Type.Missing);
                }


                // Sends through whichever Outlook instance was chosen above.
                objOutlookMsg.Send();
            }
            catch (Exception ex)
            {
                //The cancel button has been clicked.
                if (ex.Message == "Operation aborted (Exception from HRESULT: 0x80004004 (E_ABORT))")
                { blnSuccessful = false; }
                else
                { throw ex; }
            }

            // False only when Outlook reported the send aborted.
            return blnSuccessful;
        }






        //Send an email via Outlook.
        public bool SendEmailViaOutlookWithOutlookProcessCheck(string vstrRecipientEmail, string vstrEmailSubject, string vstrEmailBody, List<string> vlsAttachmentLocation)
        {
            // Same flow as the single-attachment process-check variant, but attaches every path in
            // the list.
            bool blnSuccessful = true;


            Microsoft.Office.Interop.Outlook.Application objOutlook;
            Microsoft.Office.Interop.Outlook.MailItem objOutlookMsg;

            try
            {
                //Check which process we need to use.
                Process[] arrOutlook = System.Diagnostics.Process.GetProcessesByName("OUTLOOK");
                var intRequiredProcessNoFound = arrOutlook.Length;

                if (intRequiredProcessNoFound != 0)
                {
                    // Reuses the running Outlook instance from the COM running object table, as in
                    // the overload above.
                    objOutlook = Marshal.GetActiveObject("Outlook.Application") as Microsoft.Office.Interop.Outlook.Application;
                }
                else
                    objOutlook = new Microsoft.Office.Interop.Outlook.Application(); //Outlook Object

                objOutlookMsg = objOutlook.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem) as Microsoft.Office.Interop.Outlook.MailItem;

                //Compose the main body.
                objOutlookMsg.Subject = vstrEmailSubject;
                objOutlookMsg.HTMLBody = vstrEmailBody;
                objOutlookMsg.BodyFormat = Microsoft.Office.Interop.Outlook.OlBodyFormat.olFormatHTML;
                // No CC split here either: the full recipient string is the To line.
                objOutlookMsg.To = vstrRecipientEmail;
            
                // Each path is attached by value. An empty list sends with no attachments; a null
                // list throws, and since that message does not match the abort text, it is
                // rethrown.
                foreach (string strAttachmentLocation in vlsAttachmentLocation)
                { objOutlookMsg.Attachments.Add(strAttachmentLocation, Microsoft.Office.Interop.Outlook.OlAttachmentType.olByValue, Type.Missing, Type.Missing); }

                objOutlookMsg.Send();
            }
            catch (Exception ex)
            {
                //The cancel button has been clicked.
                if (ex.Message == "Operation aborted (Exception from HRESULT: 0x80004004 (E_ABORT))")
                { blnSuccessful = false; }
                else
                { throw ex; }
            }

            // True unless Outlook reported the send aborted.
            return blnSuccessful;
        }






        /// <summary>
        /// Password-protects a PDF in place with PdfSharp: opens it, sets one password as both the
        /// user and the owner password, grants every permission and saves back to the same path.
        /// </summary>
        public bool PasswordProtectPDF(string vstrPDFLocation, string vstrPDFPassword)
        {
            //Default position is true.
            bool blnSuccessful = true;

            try
            {

                // Open a document from external file for read and modify.
                PdfDocument objDocument = PdfReader.Open(vstrPDFLocation, vstrPDFPassword);
                // Changes made through these settings are applied when the document is saved
                // below.
                PdfSecuritySettings objSecurity = objDocument.SecuritySettings;

                // Set the user and owner passwords.
                objSecurity.UserPassword = vstrPDFPassword;
                // Using the same value for both passwords means anyone who can open the file also
                // holds owner rights.
                objSecurity.OwnerPassword = vstrPDFPassword;

                // Set the permitted rights.
                objSecurity.PermitAnnotations = true;
                objSecurity.PermitAssembleDocument = true;
                objSecurity.PermitExtractContent = true;
                objSecurity.PermitFormsFill = true;
                objSecurity.PermitFullQualityPrint = true;
                objSecurity.PermitModifyDocument = true;
                // With every right granted, the protection only controls opening the file; after
                // this, the document is saved over the original path.
                objSecurity.PermitPrint = true;

                // Save the document...
                objDocument.Save(vstrPDFLocation);
            }
            catch (Exception ex)
            {

                // Errors from opening, encrypting or saving the PDF are rethrown to the caller.
                throw ex;
            
            }

            // Reached only when nothing threw, so this method never returns false.
            return blnSuccessful;

        }

        //Get the email subject and body.
        public bool GetEmailSubjectAndBody(bool vblnCompany, clsSelectionEmailReport vobjEmailReport, ref string rstrSubject, ref string rstrBody)
         { 
            return false;
        }

        //Process the email placeholders.
        public bool ProcessEmailPlaceholders(bool vblnCompany, clsSelectionEmailReport vobjEmailReport, ref string rstrSubject, ref string rstrBody)
        {
            //Default position is true.
            bool blnSuccessful = true;
            //Declarations.
            clsCompany objCompany = new clsCompany();
            // Filled by GetCompanyRow for the report's company key; only the first row is used.
            dstCompany.tblCompanyDataTable dtblCompany = new dstCompany.tblCompanyDataTable();
            dstCompany.tblCompanyRow drowCompany;
            clsEmployee objEmployee = new clsEmployee();
            // Used only for employee emails, filled from the report's employee key.
            dstEmployee.tblEmployeeDataTable dtblEmployee = new dstEmployee.tblEmployeeDataTable();
            dstEmployee.tblEmployeeRow drowEmployee;

            clsLUTitle objLUTitle = new clsLUTitle();
            // Title lookup table for employee emails; the title token is replaced only when this
            // lookup succeeds.
            dstLUTitle.tblLUTitleDataTable dtblLUTitle = new dstLUTitle.tblLUTitleDataTable();
            dstLUTitle.tblLUTitleRow drowLUTitle; 

            clsLUPayFrequency objLUPayFrequency = new clsLUPayFrequency();
            // Filled by GetPayFrequencyAbbreviationFromEnum and joined with the start period to
            // build the pay period text.
            string strPayFrequencyNameShort = "";

            try
            {
                //Get the company details.
                objCompany.GetCompanyRow(vobjEmailReport.intFKCompany, ref dtblCompany);

                //If data has been found.
                if (dtblCompany.Rows.Count > 0)
                {
                    // Both the company and employee branches need this row for the company name
                    // token.
                    drowCompany = (dstCompany.tblCompanyRow)dtblCompany.Rows[0];

                    //If it is a company email.
                    if (vblnCompany)
                    {
                        // String.Replace is case-sensitive and replaces every occurrence, so a
                        // token must match exactly, brackets included. A null display name removes
                        // the token rather than throwing.
                        rstrSubject = rstrSubject.Replace("[@UserDisplayName]", vobjEmailReport.strUserDisplayName);
                        rstrBody = rstrBody.Replace("[@UserDisplayName]", vobjEmailReport.strUserDisplayName);

                        rstrSubject = rstrSubject.Replace("[@CompanyName]", drowCompany.strCompanyName);
                        rstrBody = rstrBody.Replace("[@CompanyName]", drowCompany.strCompanyName);

                        // Looks up the short pay frequency name for the report's pay frequency.
                        objLUPayFrequency.GetPayFrequencyAbbreviationFromEnum(vobjEmailReport.enmPayFrequency, ref strPayFrequencyNameShort);

                        // Example: if the abbreviation were "Wk" and intStartPeriod were 5, the
                        // token would become "Wk 5".
                        rstrSubject = rstrSubject.Replace("[@PayPeriodDescription]", strPayFrequencyNameShort + " " + vobjEmailReport.intStartPeriod);
                        rstrBody = rstrBody.Replace("[@PayPeriodDescription]", strPayFrequencyNameShort + " " + vobjEmailReport.intStartPeriod);

                        rstrSubject = rstrSubject.Replace("[@TaxYear]", "2018-2019");
                        rstrBody = rstrBody.Replace("[@TaxYear]", "2018-2019");

                        // Reaches the end of the company token set; any other tokens, such as the
                        // employee name tokens, stay in the text unchanged.
                        rstrSubject = rstrSubject.Replace("[@ReportName]", vobjEmailReport.strReportName);
                        rstrBody = rstrBody.Replace("[@ReportName]", vobjEmailReport.strReportName);
                    }
                    //Else if it is an employee email.
                    else
                    {
                        // Employee emails also need the employee row, looked up by the report's
                        // employee key.
                        objEmployee.GetEmployeeRow(vobjEmailReport.intPKEmployee, ref dtblEmployee);

                        //If employee data has been found.
                        if (dtblEmployee.Rows.Count > 0)
                        {
                            drowEmployee = (dstEmployee.tblEmployeeRow)dtblEmployee.Rows[0];

                            // Only when the title lookup reports success is [@Title] replaced;
                            // otherwise the token stays in the subject and body as written.
                            if (objLUTitle.GetLUTitleRow(drowEmployee.lngFKLUTitle, ref dtblLUTitle))
                            {

                                // Reads the first title row, which the lookup's true result is
                                // relied on to provide.
                                drowLUTitle = (dstLUTitle.tblLUTitleRow)dtblLUTitle.Rows[0];

                                rstrSubject = rstrSubject.Replace("[@Title]", drowLUTitle.strTitle);
                                rstrBody = rstrBody.Replace("[@Title]", drowLUTitle.strTitle);
                            }


                            // The employee branch fills the name tokens and then the same company
                            // tokens as the company branch, so an employee template can use both
                            // kinds.
                            rstrSubject = rstrSubject.Replace("[@Forenames]", drowEmployee.strForenames);
                            rstrBody = rstrBody.Replace("[@Forenames]", drowEmployee.strForenames);

                            rstrSubject = rstrSubject.Replace("[@Surname]", drowEmployee.strSurname);
                            rstrBody = rstrBody.Replace("[@Surname]", drowEmployee.strSurname);

                            rstrSubject = rstrSubject.Replace("[@UserDisplayName]", vobjEmailReport.strUserDisplayName);
                            rstrBody = rstrBody.Replace("[@UserDisplayName]", vobjEmailReport.strUserDisplayName);

                            rstrSubject = rstrSubject.Replace("[@CompanyName]", drowCompany.strCompanyName);
                            rstrBody = rstrBody.Replace("[@CompanyName]", drowCompany.strCompanyName);

                            // Same pay period text as the company branch: abbreviation, a space,
                            // then the start period.
                            objLUPayFrequency.GetPayFrequencyAbbreviationFromEnum(vobjEmailReport.enmPayFrequency, ref strPayFrequencyNameShort);
                            rstrSubject = rstrSubject.Replace("[@PayPeriodDescription]", strPayFrequencyNameShort + " " + vobjEmailReport.intStartPeriod);
                            rstrBody = rstrBody.Replace("[@PayPeriodDescription]", strPayFrequencyNameShort + " " + vobjEmailReport.intStartPeriod);

                            rstrSubject = rstrSubject.Replace("[@TaxYear]", "2018-2019");
                            rstrBody = rstrBody.Replace("[@TaxYear]", "2018-2019");

                            rstrSubject = rstrSubject.Replace("[@ReportName]", vobjEmailReport.strReportName);
                            // The report name replaces its token last; the order does not matter,
                            // because no replacement value is searched again.
                            rstrBody = rstrBody.Replace("[@ReportName]", vobjEmailReport.strReportName);

                        }
                        else
                        { blnSuccessful = false; }
                    }

                }
                else
                { blnSuccessful = false; }
            }
            catch (Exception ex)
            { throw ex; }

            // False when the company row, or for employee emails the employee row, is missing; in
            // those cases the subject and body come back unchanged.
            return blnSuccessful;
        }

        /// <summary>
        /// Removes only space characters, so tabs or other whitespace stay. The result is used just
        /// for validation and the empty-entry check, never for the addresses actually sent to.
        /// </summary>
        private string CleanEmail(string strEmail)
        {
            return strEmail.Replace(" ", "");
        }

        /// <summary>
        /// Shared validator used by every address check in this class; created with each instance,
        /// so it is ready before any method runs.
        /// </summary>
        private clsValidate objValidate = new clsValidate();   
    }
}
