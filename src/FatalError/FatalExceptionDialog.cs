/*
 * Displays an exception's full text in a modal window and then ends the application. Show builds
 * the window through the private constructor and blocks on ShowDialog until the user presses OK or
 * closes it. It then exits in one of two ways, depending on whether a message loop is running.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace FatalError
{
    public class FatalExceptionDialog
    {

        Form _uxForm;

        /// <summary>
        /// Private, so Show is the only way to create and display the dialog.
        /// </summary>
        FatalExceptionDialog(Exception exception)
        {
            _uxForm = new Form();
            _uxForm.Size = new System.Drawing.Size(600, 500);
            _uxForm.AutoSize = true;
            _uxForm.MaximizeBox = false;
            _uxForm.MinimizeBox = false;
            _uxForm.Text = "Fatal Error";

            var label = new System.Windows.Forms.Label();
            label.AutoSize = true;
            label.Text = "A fatal error occurred, the application will exit.";

            var exceptionTextBox = new System.Windows.Forms.TextBox();
            exceptionTextBox.Multiline = true;
            exceptionTextBox.ReadOnly = true;
            exceptionTextBox.Size = new System.Drawing.Size(500, 300);
            exceptionTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            // ToString includes the type, message, stack trace and any inner exceptions.
            exceptionTextBox.Text = exception.ToString();

            var okButton = new Button();
            okButton.Text = "OK";

            var flowPanel = new FlowLayoutPanel();
            flowPanel.FlowDirection = FlowDirection.TopDown;
            flowPanel.Dock = DockStyle.Fill;

            flowPanel.Controls.AddRange(new Control[]
            {
                label,
                exceptionTextBox,
                okButton
            });

            _uxForm.Controls.Add(flowPanel);
            // Setting DialogResult on a modal form closes it, which lets ShowDialog return.
            okButton.Click += (sender, e) => { _uxForm.DialogResult = System.Windows.Forms.DialogResult.OK; };
        }

        public Form Form { get { return _uxForm; } } 
        
        public static void Show(Exception exception)
        {

            var fatalExceptionDialog = new FatalExceptionDialog(exception);
            fatalExceptionDialog.Form.ShowDialog();
            // Application.Exit stops a running message loop; without one, the process is
            // terminated directly with exit code 1.
            if (Application.MessageLoop)
            {
                Application.Exit();
            }
            else
            {
                Environment.Exit(1);
            }
        }
    }
}
