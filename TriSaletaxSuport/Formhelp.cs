using System.Drawing;
using System.Windows.Forms;

namespace tributalib
{
	/// <summary>
	/// Help for the San Juan and Guaynabo returns, which are printed on the town's pre-printed form.
	/// </summary>
	public class Formhelp : System.Windows.Forms.Form
	{
		public Formhelp()
		{
			Label texto = new Label();
			texto.Text = "San Juan and Guaynabo: put the town's pre-printed sales-tax form in the default printer "
				+ "and press Print. The amounts are printed on the form's own boxes; if they fall off the boxes, "
				+ "move them with the printer offsets of the setup.";
			texto.Location = new Point(12, 12);
			texto.Size = new Size(360, 80);
			Button ok = new Button();
			ok.Text = "OK";
			ok.DialogResult = DialogResult.OK;
			ok.Location = new Point(297, 100);
			this.Text = "Help";
			this.ClientSize = new Size(384, 135);
			this.FormBorderStyle = FormBorderStyle.FixedDialog;
			this.AcceptButton = ok;
			this.Controls.Add(texto);
			this.Controls.Add(ok);
		}
	}
}
