using System;
using System.Drawing;
using System.Collections;
using System.ComponentModel;
using System.Windows.Forms;
using automlib;
using tributalib;
using System.Drawing.Printing;
using System.Linq;

namespace TriSaletaxSuport
{
	/// <summary>
	/// Descripción breve de Form1.
	/// </summary>
	public class Form1Venta : System.Windows.Forms.Form
	{
		private bool activado =false;
		Cautom c = new Cautom();
		Clasedata dt = new Clasedata();
		string primarykey = "";
		public string Primarykey
		{
			get
			{
				return primarykey;
			}
			set
			{
				primarykey = value;
			}
		}
		bool autocalcular = true;		

		/// <summary>
		/// Clientid and Servidor together build the storage key used both when the form loads and
		/// when it closes, so the caller must set both before showing the form.
		/// </summary>
		string clientid = "";
		public string Clientid
		{
			get
			{
				return clientid;
			}
			set
			{
				clientid = value;
			}
		}
		

		string sspatron = "";
		public string SSpatron
		{
			get
			{
				return sspatron;
			}
			set
			{
				sspatron = value;
			}
		}
		string nombrecomp = "";
		public string Nombrecomp
		{
			get
			{
				return nombrecomp;
			}
			set
			{
				nombrecomp = value;
			}
		}
		/// <summary>
		/// The print code reads Heading up to index 78, so it needs at least 79 entries.
		/// </summary>
		string[] heding = new string[100];
		/// <summary>
		/// Copied onto each printing helper (sj or a new ClasxtrasVenta) just before that helper
		/// runs.
		/// </summary>
		public bool datasalidasyactivado 
		{
			get {return activado;}
			set {activado = value;}
		}
		public string[] Heading
		{
			get
			{
				return heding;
			}
			set
			{
				heding = value;
			}
		}
		/// <summary>
		/// At print time, 1 chooses one set of Heading entries for datas[19] and datas[20]; any
		/// other value chooses the other set.
		/// </summary>
		int tipoplanilla =0;
		public int TipoPlanilla
		{
			get
			{
				return tipoplanilla;
			}
			set
			{
				tipoplanilla = value;
			}
		}
		string servidor = "";
		public string Servidor
		{
			get
			{
				return servidor;
			}
			set
			{
				servidor = value;
			}
		}
		/// <summary>
		/// Reused between prints. Slots not assigned in pictureBox4_Click keep what an earlier
		/// print left there; they start blank, as the PDF writers draw every slot they read.
		/// </summary>
		string[] datas = Enumerable.Repeat("", 100).ToArray();
		/// <summary>
		/// One instance lives as long as the form and is reused for every San Juan or Guaynabo
		/// page.
		/// </summary>
		Classcomprosanjuan sj = new Classcomprosanjuan();
		/// <summary>
		/// Flat list of per-town, per-month records, laid out as described in
		/// updaterecordventamensualmun.
		/// </summary>
		System.Collections.ArrayList ventamensualmun = new ArrayList();
		
		private System.Windows.Forms.TextBox textBox204;
		private System.Windows.Forms.TextBox textBox203;
		private System.Windows.Forms.TextBox textBox202;
		private System.Windows.Forms.Label label216;
		private System.Windows.Forms.TextBox textBox201;
		private System.Windows.Forms.TextBox textBox200;
		private System.Windows.Forms.TextBox textBox199;
		private System.Windows.Forms.Label label215;
		private System.Windows.Forms.Label label214;
		private System.Windows.Forms.CheckBox checkBox59;
		private System.Windows.Forms.PictureBox pictureBox6;
		private System.Windows.Forms.TextBox textBox197;
		private System.Windows.Forms.Label label211;
		private System.Windows.Forms.Label tittulolabel;
		private System.Windows.Forms.PictureBox pictureBox5;
		private System.Windows.Forms.TextBox textBox196;
		private System.Windows.Forms.PictureBox pictureBox4;
		private System.Windows.Forms.ComboBox comboBox12;
		private System.Windows.Forms.LinkLabel linkLabel16;
		private System.Windows.Forms.LinkLabel linkLabel15;
		private System.Windows.Forms.ComboBox comboBox11;
		private System.Windows.Forms.TextBox textBox195;
		private System.Windows.Forms.TextBox textBox194;
		private System.Windows.Forms.TextBox textBox193;
		private System.Windows.Forms.Label label210;
		private System.Windows.Forms.Label label209;
		private System.Windows.Forms.Label label208;
		private System.Windows.Forms.Label label207;
		private System.Windows.Forms.TextBox textBox192;
		private System.Windows.Forms.Label label206;
		private System.Windows.Forms.Label label205;
		private System.Windows.Forms.Label label204;
		private System.Windows.Forms.TextBox textBox191;
		private System.Windows.Forms.TextBox textBox190;
		private System.Windows.Forms.TextBox textBox189;
		private System.Windows.Forms.TextBox textBox188;
		private System.Windows.Forms.TextBox textBox187;
		private System.Windows.Forms.Label label203;
		private System.Windows.Forms.Label label202;
		private System.Windows.Forms.Label label201;
		private System.Windows.Forms.Label label200;
		private System.Windows.Forms.Label label199;
		private System.Windows.Forms.Label label198;
		private System.Windows.Forms.Label label197;
		private System.Windows.Forms.Label label196;
		private System.Windows.Forms.Label label195;
		private System.Windows.Forms.Label label194;
		private System.Windows.Forms.TextBox textBox186;
		private System.Windows.Forms.Label label193;
		private System.Windows.Forms.Label label192;
		private System.Windows.Forms.Label label188;
		private System.Windows.Forms.Label label189;
		private System.Windows.Forms.Label label190;
		private System.Windows.Forms.Label label191;
		private System.Windows.Forms.Label label186;
		private System.Windows.Forms.Label label187;
		private System.Windows.Forms.Label label185;
		private System.Windows.Forms.Label label184;
		private System.Windows.Forms.Label label183;
		private System.Windows.Forms.Label label182;
		private System.Windows.Forms.Label label181;
		private System.Windows.Forms.Label label180;
		private System.Windows.Forms.Label label179;
		private System.Windows.Forms.Label label178;
		private System.Windows.Forms.Label label175;
		private System.Windows.Forms.TextBox textBox185;
		private System.Windows.Forms.TextBox textBox184;
		private System.Windows.Forms.TextBox textBox183;
		private System.Windows.Forms.TextBox textBox182;
		private System.Windows.Forms.TextBox textBox181;
		private System.Windows.Forms.TextBox textBox180;
		private System.Windows.Forms.FolderBrowserDialog folderBrowserDialog1;
		
		private System.ComponentModel.Container components = null;
		ToolTip ToolTip1 = new ToolTip();
		/// <summary>
		/// Highlight colors for entrada and salir. Inside the print handler's town blocks, a local
		/// ClasxtrasVenta named cl hides this field.
		/// </summary>
		Color cl = Color.LightGoldenrodYellow;
		Color wth = Color.White;

		public Form1Venta()
		{
			//
			// Necesario para admitir el Diseñador de Windows Forms
			//
			InitializeComponent();
		}
	

		/// <summary>
		/// Limpiar los recursos que se estén utilizando.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Código generado por el Diseñador de Windows Forms
		/// <summary>
		/// Método necesario para admitir el Diseñador. No se puede modificar
		/// el contenido del método con el editor de código.
		/// </summary>
		private void InitializeComponent()
		{
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(Form1Venta));
			this.textBox204 = new System.Windows.Forms.TextBox();
			this.textBox203 = new System.Windows.Forms.TextBox();
			this.textBox202 = new System.Windows.Forms.TextBox();
			this.label216 = new System.Windows.Forms.Label();
			this.textBox201 = new System.Windows.Forms.TextBox();
			this.textBox200 = new System.Windows.Forms.TextBox();
			this.textBox199 = new System.Windows.Forms.TextBox();
			this.label215 = new System.Windows.Forms.Label();
			this.label214 = new System.Windows.Forms.Label();
			this.checkBox59 = new System.Windows.Forms.CheckBox();
			this.pictureBox6 = new System.Windows.Forms.PictureBox();
			this.textBox197 = new System.Windows.Forms.TextBox();
			this.label211 = new System.Windows.Forms.Label();
			this.tittulolabel = new System.Windows.Forms.Label();
			this.pictureBox5 = new System.Windows.Forms.PictureBox();
			this.textBox196 = new System.Windows.Forms.TextBox();
			this.pictureBox4 = new System.Windows.Forms.PictureBox();
			this.comboBox12 = new System.Windows.Forms.ComboBox();
			this.linkLabel16 = new System.Windows.Forms.LinkLabel();
			this.linkLabel15 = new System.Windows.Forms.LinkLabel();
			this.comboBox11 = new System.Windows.Forms.ComboBox();
			this.textBox195 = new System.Windows.Forms.TextBox();
			this.textBox194 = new System.Windows.Forms.TextBox();
			this.textBox193 = new System.Windows.Forms.TextBox();
			this.label210 = new System.Windows.Forms.Label();
			this.label209 = new System.Windows.Forms.Label();
			this.label208 = new System.Windows.Forms.Label();
			this.label207 = new System.Windows.Forms.Label();
			this.textBox192 = new System.Windows.Forms.TextBox();
			this.label206 = new System.Windows.Forms.Label();
			this.label205 = new System.Windows.Forms.Label();
			this.label204 = new System.Windows.Forms.Label();
			this.textBox191 = new System.Windows.Forms.TextBox();
			this.textBox190 = new System.Windows.Forms.TextBox();
			this.textBox189 = new System.Windows.Forms.TextBox();
			this.textBox188 = new System.Windows.Forms.TextBox();
			this.textBox187 = new System.Windows.Forms.TextBox();
			this.label203 = new System.Windows.Forms.Label();
			this.label202 = new System.Windows.Forms.Label();
			this.label201 = new System.Windows.Forms.Label();
			this.label200 = new System.Windows.Forms.Label();
			this.label199 = new System.Windows.Forms.Label();
			this.label198 = new System.Windows.Forms.Label();
			this.label197 = new System.Windows.Forms.Label();
			this.label196 = new System.Windows.Forms.Label();
			this.label195 = new System.Windows.Forms.Label();
			this.label194 = new System.Windows.Forms.Label();
			this.textBox186 = new System.Windows.Forms.TextBox();
			this.label193 = new System.Windows.Forms.Label();
			this.label192 = new System.Windows.Forms.Label();
			this.label188 = new System.Windows.Forms.Label();
			this.label189 = new System.Windows.Forms.Label();
			this.label190 = new System.Windows.Forms.Label();
			this.label191 = new System.Windows.Forms.Label();
			this.label186 = new System.Windows.Forms.Label();
			this.label187 = new System.Windows.Forms.Label();
			this.label185 = new System.Windows.Forms.Label();
			this.label184 = new System.Windows.Forms.Label();
			this.label183 = new System.Windows.Forms.Label();
			this.label182 = new System.Windows.Forms.Label();
			this.label181 = new System.Windows.Forms.Label();
			this.label180 = new System.Windows.Forms.Label();
			this.label179 = new System.Windows.Forms.Label();
			this.label178 = new System.Windows.Forms.Label();
			this.label175 = new System.Windows.Forms.Label();
			this.textBox185 = new System.Windows.Forms.TextBox();
			this.textBox184 = new System.Windows.Forms.TextBox();
			this.textBox183 = new System.Windows.Forms.TextBox();
			this.textBox182 = new System.Windows.Forms.TextBox();
			this.textBox181 = new System.Windows.Forms.TextBox();
			this.textBox180 = new System.Windows.Forms.TextBox();
			this.folderBrowserDialog1 = new System.Windows.Forms.FolderBrowserDialog();
			this.SuspendLayout();
			// 
			// textBox204
			// 
			this.textBox204.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox204.Location = new System.Drawing.Point(530, 58);
			this.textBox204.MaxLength = 4;
			this.textBox204.Name = "textBox204";
			this.textBox204.Size = new System.Drawing.Size(62, 20);
			this.textBox204.TabIndex = 459;
			this.textBox204.Text = "2006";
			this.textBox204.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// textBox203
			// 
			this.textBox203.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox203.Location = new System.Drawing.Point(468, 58);
			this.textBox203.MaxLength = 2;
			this.textBox203.Name = "textBox203";
			this.textBox203.Size = new System.Drawing.Size(30, 20);
			this.textBox203.TabIndex = 458;
			this.textBox203.Text = "";
			this.textBox203.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// textBox202
			// 
			this.textBox202.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox202.Location = new System.Drawing.Point(410, 58);
			this.textBox202.MaxLength = 2;
			this.textBox202.Name = "textBox202";
			this.textBox202.Size = new System.Drawing.Size(30, 20);
			this.textBox202.TabIndex = 457;
			this.textBox202.Text = "";
			this.textBox202.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// label216
			// 
			this.label216.AutoSize = true;
			this.label216.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label216.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label216.Location = new System.Drawing.Point(402, 44);
			this.label216.Name = "label216";
			this.label216.Size = new System.Drawing.Size(189, 16);
			this.label216.TabIndex = 456;
			this.label216.Text = "DIA/DAY MES/MONTH AÑO/YEAR";
			// 
			// textBox201
			// 
			this.textBox201.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox201.Location = new System.Drawing.Point(330, 58);
			this.textBox201.MaxLength = 4;
			this.textBox201.Name = "textBox201";
			this.textBox201.Size = new System.Drawing.Size(62, 20);
			this.textBox201.TabIndex = 455;
			this.textBox201.Text = "2006";
			this.textBox201.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// textBox200
			// 
			this.textBox200.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox200.Location = new System.Drawing.Point(268, 58);
			this.textBox200.MaxLength = 2;
			this.textBox200.Name = "textBox200";
			this.textBox200.Size = new System.Drawing.Size(30, 20);
			this.textBox200.TabIndex = 454;
			this.textBox200.Text = "01";
			this.textBox200.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// textBox199
			// 
			this.textBox199.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox199.Location = new System.Drawing.Point(210, 58);
			this.textBox199.MaxLength = 2;
			this.textBox199.Name = "textBox199";
			this.textBox199.Size = new System.Drawing.Size(30, 20);
			this.textBox199.TabIndex = 453;
			this.textBox199.Text = "";
			this.textBox199.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// label215
			// 
			this.label215.AutoSize = true;
			this.label215.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label215.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label215.Location = new System.Drawing.Point(202, 44);
			this.label215.Name = "label215";
			this.label215.Size = new System.Drawing.Size(189, 16);
			this.label215.TabIndex = 452;
			this.label215.Text = "DIA/DAY MES/MONTH AÑO/YEAR";
			// 
			// label214
			// 
			this.label214.Location = new System.Drawing.Point(10, 54);
			this.label214.Name = "label214";
			this.label214.Size = new System.Drawing.Size(202, 14);
			this.label214.TabIndex = 451;
			this.label214.Text = "Periodo de Radicación /\u00A0Filing \u00A0Period \u00A0";
			// 
			// checkBox59
			// 
			this.checkBox59.Location = new System.Drawing.Point(764, 76);
			this.checkBox59.Name = "checkBox59";
			this.checkBox59.Size = new System.Drawing.Size(94, 16);
			this.checkBox59.TabIndex = 450;
			this.checkBox59.Text = "Preimpreso";
			// 
			// pictureBox6
			// 
			this.pictureBox6.BackColor = System.Drawing.Color.WhiteSmoke;
			this.pictureBox6.Image = ((System.Drawing.Image)(resources.GetObject("pictureBox6.Image")));
			this.pictureBox6.Location = new System.Drawing.Point(784, 36);
			this.pictureBox6.Name = "pictureBox6";
			this.pictureBox6.Size = new System.Drawing.Size(32, 32);
			this.pictureBox6.TabIndex = 449;
			this.pictureBox6.TabStop = false;
			this.pictureBox6.Visible = false;
			this.pictureBox6.Click += new System.EventHandler(this.pictureBox6_Click);
			// 
			// textBox197
			// 
			this.textBox197.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox197.Location = new System.Drawing.Point(366, 12);
			this.textBox197.MaxLength = 4;
			this.textBox197.Name = "textBox197";
			this.textBox197.Size = new System.Drawing.Size(26, 20);
			this.textBox197.TabIndex = 448;
			this.textBox197.Text = "";
			this.textBox197.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textBox197.Visible = false;
			// 
			// label211
			// 
			this.label211.AutoSize = true;
			this.label211.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label211.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label211.Location = new System.Drawing.Point(290, 18);
			this.label211.Name = "label211";
			this.label211.Size = new System.Drawing.Size(74, 16);
			this.label211.TabIndex = 447;
			this.label211.Text = " AÑO / YEAR";
			this.label211.Visible = false;
			// 
			// tittulolabel
			// 
			this.tittulolabel.AutoSize = true;
			this.tittulolabel.BackColor = System.Drawing.Color.WhiteSmoke;
			this.tittulolabel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.tittulolabel.Location = new System.Drawing.Point(12, 22);
			this.tittulolabel.Name = "tittulolabel";
			this.tittulolabel.Size = new System.Drawing.Size(75, 16);
			this.tittulolabel.TabIndex = 446;
			this.tittulolabel.Text = ".....................";
			// 
			// pictureBox5
			// 
			this.pictureBox5.BackColor = System.Drawing.Color.WhiteSmoke;
			this.pictureBox5.Image = ((System.Drawing.Image)(resources.GetObject("pictureBox5.Image")));
			this.pictureBox5.Location = new System.Drawing.Point(728, 2);
			this.pictureBox5.Name = "pictureBox5";
			this.pictureBox5.Size = new System.Drawing.Size(32, 32);
			this.pictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
			this.pictureBox5.TabIndex = 445;
			this.pictureBox5.TabStop = false;
			this.pictureBox5.Click += new System.EventHandler(this.pictureBox5_Click);
			this.pictureBox5.MouseHover += new System.EventHandler(this.pictureBox5_MouseHover);
			this.pictureBox5.MouseUp += new System.Windows.Forms.MouseEventHandler(this.pictureBox5_MouseUp);        
			this.pictureBox5.MouseLeave += new System.EventHandler(this.pictureBox5_MouseLeave);
			// 
			// textBox196
			// 
			this.textBox196.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.textBox196.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox196.Location = new System.Drawing.Point(618, 16);
			this.textBox196.Name = "textBox196";
			this.textBox196.Size = new System.Drawing.Size(72, 13);
			this.textBox196.TabIndex = 444;
			this.textBox196.Text = "";
			this.textBox196.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// pictureBox4
			// 
			this.pictureBox4.BackColor = System.Drawing.Color.WhiteSmoke;
			this.pictureBox4.Image = ((System.Drawing.Image)(resources.GetObject("pictureBox4.Image")));
			this.pictureBox4.Location = new System.Drawing.Point(790, 100);
			this.pictureBox4.Name = "pictureBox4";
			this.pictureBox4.Size = new System.Drawing.Size(32, 32);
			this.pictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
			this.pictureBox4.TabIndex = 443;
			this.pictureBox4.TabStop = false;
			this.pictureBox4.Click += new System.EventHandler(this.pictureBox4_Click);
			this.pictureBox4.MouseHover += new System.EventHandler(this.pictureBox4_MouseHover);
			this.pictureBox4.MouseUp += new System.Windows.Forms.MouseEventHandler(this.pictureBox4_MouseUp);        
			this.pictureBox4.MouseLeave += new System.EventHandler(this.pictureBox4_MouseLeave);
			// 
			// comboBox12
			// 
			this.comboBox12.ItemHeight = 13;
			this.comboBox12.Location = new System.Drawing.Point(488, 12);
			this.comboBox12.Name = "comboBox12";
			this.comboBox12.Size = new System.Drawing.Size(121, 21);
			this.comboBox12.TabIndex = 442;
			this.comboBox12.SelectedIndexChanged += new System.EventHandler(this.comboBox12_SelectedIndexChanged);
			// 
			// linkLabel16
			// 
			this.linkLabel16.AutoSize = true;
			this.linkLabel16.BackColor = System.Drawing.Color.WhiteSmoke;
			this.linkLabel16.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.linkLabel16.Location = new System.Drawing.Point(576, 188);
			this.linkLabel16.Name = "linkLabel16";
			this.linkLabel16.Size = new System.Drawing.Size(9, 18);
			this.linkLabel16.TabIndex = 441;
			this.linkLabel16.TabStop = true;
			this.linkLabel16.Text = "-";
			this.linkLabel16.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.linkLabel16_LinkClicked);
			// 
			// linkLabel15
			// 
			this.linkLabel15.AutoSize = true;
			this.linkLabel15.BackColor = System.Drawing.Color.WhiteSmoke;
			this.linkLabel15.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.linkLabel15.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.linkLabel15.Location = new System.Drawing.Point(552, 188);
			this.linkLabel15.Name = "linkLabel15";
			this.linkLabel15.Size = new System.Drawing.Size(13, 18);
			this.linkLabel15.TabIndex = 440;
			this.linkLabel15.TabStop = true;
			this.linkLabel15.Text = "+";
			this.linkLabel15.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.linkLabel15_LinkClicked);
			// 
			// comboBox11
			// 
			this.comboBox11.ItemHeight = 13;
			this.comboBox11.Items.AddRange(new object[] {
															"ENERO",
															"FEBRERO",
															"MARZO",
															"ABRIL",
															"MAYO",
															"JUNIO",
															"JULIO",
															"AGOSTO",
															"SEPTIEMBRE",
															"OCTUBRE",
															"NOVIEMBRE",
															"DICIEMBRE"});
			this.comboBox11.Location = new System.Drawing.Point(396, 12);
			this.comboBox11.Name = "comboBox11";
			this.comboBox11.Size = new System.Drawing.Size(92, 21);
			this.comboBox11.TabIndex = 439;
			this.comboBox11.Text = "ENERO";
			this.comboBox11.SelectedIndexChanged += new System.EventHandler(this.comboBox11_SelectedIndexChanged);
			// 
			// textBox195
			// 
			this.textBox195.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox195.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox195.Location = new System.Drawing.Point(610, 386);
			this.textBox195.Name = "textBox195";
			this.textBox195.Size = new System.Drawing.Size(144, 20);
			this.textBox195.TabIndex = 438;
			this.textBox195.Text = "";
			this.textBox195.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// textBox194
			// 
			this.textBox194.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox194.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox194.Location = new System.Drawing.Point(610, 366);
			this.textBox194.Name = "textBox194";
			this.textBox194.Size = new System.Drawing.Size(144, 20);
			this.textBox194.TabIndex = 437;
			this.textBox194.Text = "";
			this.textBox194.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textBox194.Leave += new System.EventHandler(this.textBox181_Leave);
			this.textBox194.Enter += new System.EventHandler(this.textBox182_Enter);
			// 
			// textBox193
			// 
			this.textBox193.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox193.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox193.Location = new System.Drawing.Point(610, 346);
			this.textBox193.Name = "textBox193";
			this.textBox193.Size = new System.Drawing.Size(144, 20);
			this.textBox193.TabIndex = 436;
			this.textBox193.Text = "";
			this.textBox193.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textBox193.Leave += new System.EventHandler(this.textBox181_Leave);
			this.textBox193.Enter += new System.EventHandler(this.textBox182_Enter);
			// 
			// label210
			// 
			this.label210.AutoSize = true;
			this.label210.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label210.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label210.Location = new System.Drawing.Point(590, 390);
			this.label210.Name = "label210";
			this.label210.Size = new System.Drawing.Size(17, 16);
			this.label210.TabIndex = 435;
			this.label210.Text = "17";
			// 
			// label209
			// 
			this.label209.AutoSize = true;
			this.label209.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label209.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label209.Location = new System.Drawing.Point(590, 370);
			this.label209.Name = "label209";
			this.label209.Size = new System.Drawing.Size(17, 16);
			this.label209.TabIndex = 434;
			this.label209.Text = "16";
			// 
			// label208
			// 
			this.label208.AutoSize = true;
			this.label208.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label208.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label208.Location = new System.Drawing.Point(590, 350);
			this.label208.Name = "label208";
			this.label208.Size = new System.Drawing.Size(17, 16);
			this.label208.TabIndex = 433;
			this.label208.Text = "15";
			// 
			// label207
			// 
			this.label207.AutoSize = true;
			this.label207.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label207.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label207.Location = new System.Drawing.Point(590, 330);
			this.label207.Name = "label207";
			this.label207.Size = new System.Drawing.Size(17, 16);
			this.label207.TabIndex = 432;
			this.label207.Text = "14";
			// 
			// textBox192
			// 
			this.textBox192.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox192.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox192.Location = new System.Drawing.Point(610, 326);
			this.textBox192.Name = "textBox192";
			this.textBox192.Size = new System.Drawing.Size(144, 20);
			this.textBox192.TabIndex = 431;
			this.textBox192.Text = "";
			this.textBox192.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textBox192.Leave += new System.EventHandler(this.textBox181_Leave);
			this.textBox192.Enter += new System.EventHandler(this.textBox182_Enter);
			// 
			// label206
			// 
			this.label206.AutoSize = true;
			this.label206.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label206.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label206.Location = new System.Drawing.Point(590, 312);
			this.label206.Name = "label206";
			this.label206.Size = new System.Drawing.Size(17, 16);
			this.label206.TabIndex = 430;
			this.label206.Text = "13";
			// 
			// label205
			// 
			this.label205.AutoSize = true;
			this.label205.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label205.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label205.Location = new System.Drawing.Point(590, 292);
			this.label205.Name = "label205";
			this.label205.Size = new System.Drawing.Size(17, 16);
			this.label205.TabIndex = 429;
			this.label205.Text = "12";
			// 
			// label204
			// 
			this.label204.AutoSize = true;
			this.label204.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label204.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label204.Location = new System.Drawing.Point(590, 272);
			this.label204.Name = "label204";
			this.label204.Size = new System.Drawing.Size(17, 16);
			this.label204.TabIndex = 428;
			this.label204.Text = "11";
			// 
			// textBox191
			// 
			this.textBox191.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox191.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox191.Location = new System.Drawing.Point(610, 306);
			this.textBox191.Name = "textBox191";
			this.textBox191.Size = new System.Drawing.Size(144, 20);
			this.textBox191.TabIndex = 427;
			this.textBox191.Text = "";
			this.textBox191.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textBox191.Leave += new System.EventHandler(this.textBox181_Leave);
			this.textBox191.Enter += new System.EventHandler(this.textBox182_Enter);
			// 
			// textBox190
			// 
			this.textBox190.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox190.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox190.Location = new System.Drawing.Point(610, 286);
			this.textBox190.Name = "textBox190";
			this.textBox190.Size = new System.Drawing.Size(144, 20);
			this.textBox190.TabIndex = 426;
			this.textBox190.Text = "";
			this.textBox190.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textBox190.Leave += new System.EventHandler(this.textBox181_Leave);
			this.textBox190.Enter += new System.EventHandler(this.textBox182_Enter);
			// 
			// textBox189
			// 
			this.textBox189.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox189.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox189.Location = new System.Drawing.Point(610, 266);
			this.textBox189.Name = "textBox189";
			this.textBox189.Size = new System.Drawing.Size(144, 20);
			this.textBox189.TabIndex = 425;
			this.textBox189.Text = "";
			this.textBox189.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textBox189.Leave += new System.EventHandler(this.textBox181_Leave);
			this.textBox189.Enter += new System.EventHandler(this.textBox182_Enter);
			// 
			// textBox188
			// 
			this.textBox188.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox188.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox188.Location = new System.Drawing.Point(610, 246);
			this.textBox188.Name = "textBox188";
			this.textBox188.Size = new System.Drawing.Size(144, 20);
			this.textBox188.TabIndex = 424;
			this.textBox188.Text = "";
			this.textBox188.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textBox188.Leave += new System.EventHandler(this.textBox181_Leave);
			this.textBox188.Enter += new System.EventHandler(this.textBox182_Enter);
			// 
			// textBox187
			// 
			this.textBox187.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox187.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox187.Location = new System.Drawing.Point(610, 226);
			this.textBox187.Name = "textBox187";
			this.textBox187.Size = new System.Drawing.Size(144, 20);
			this.textBox187.TabIndex = 423;
			this.textBox187.Text = "";
			this.textBox187.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textBox187.Leave += new System.EventHandler(this.textBox181_Leave);
			this.textBox187.Enter += new System.EventHandler(this.textBox182_Enter);
			// 
			// label203
			// 
			this.label203.AutoSize = true;
			this.label203.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label203.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label203.Location = new System.Drawing.Point(590, 252);
			this.label203.Name = "label203";
			this.label203.Size = new System.Drawing.Size(17, 16);
			this.label203.TabIndex = 422;
			this.label203.Text = "10";
			// 
			// label202
			// 
			this.label202.AutoSize = true;
			this.label202.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label202.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label202.Location = new System.Drawing.Point(594, 230);
			this.label202.Name = "label202";
			this.label202.Size = new System.Drawing.Size(11, 16);
			this.label202.TabIndex = 421;
			this.label202.Text = "9";
			// 
			// label201
			// 
			this.label201.AutoSize = true;
			this.label201.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label201.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label201.Location = new System.Drawing.Point(594, 192);
			this.label201.Name = "label201";
			this.label201.Size = new System.Drawing.Size(11, 16);
			this.label201.TabIndex = 420;
			this.label201.Text = "7";
			// 
			// label200
			// 
			this.label200.AutoSize = true;
			this.label200.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label200.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label200.Location = new System.Drawing.Point(594, 170);
			this.label200.Name = "label200";
			this.label200.Size = new System.Drawing.Size(11, 16);
			this.label200.TabIndex = 419;
			this.label200.Text = "6";
			// 
			// label199
			// 
			this.label199.AutoSize = true;
			this.label199.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label199.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label199.Location = new System.Drawing.Point(594, 212);
			this.label199.Name = "label199";
			this.label199.Size = new System.Drawing.Size(11, 16);
			this.label199.TabIndex = 418;
			this.label199.Text = "8";
			// 
			// label198
			// 
			this.label198.AutoSize = true;
			this.label198.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label198.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label198.Location = new System.Drawing.Point(594, 132);
			this.label198.Name = "label198";
			this.label198.Size = new System.Drawing.Size(11, 16);
			this.label198.TabIndex = 417;
			this.label198.Text = "4";
			// 
			// label197
			// 
			this.label197.AutoSize = true;
			this.label197.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label197.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label197.Location = new System.Drawing.Point(594, 112);
			this.label197.Name = "label197";
			this.label197.Size = new System.Drawing.Size(11, 16);
			this.label197.TabIndex = 416;
			this.label197.Text = "3";
			// 
			// label196
			// 
			this.label196.AutoSize = true;
			this.label196.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label196.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label196.Location = new System.Drawing.Point(594, 92);
			this.label196.Name = "label196";
			this.label196.Size = new System.Drawing.Size(11, 16);
			this.label196.TabIndex = 415;
			this.label196.Text = "2";
			// 
			// label195
			// 
			this.label195.AutoSize = true;
			this.label195.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label195.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label195.Location = new System.Drawing.Point(594, 70);
			this.label195.Name = "label195";
			this.label195.Size = new System.Drawing.Size(11, 16);
			this.label195.TabIndex = 414;
			this.label195.Text = "1";
			// 
			// label194
			// 
			this.label194.AutoSize = true;
			this.label194.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label194.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label194.Location = new System.Drawing.Point(716, 146);
			this.label194.Name = "label194";
			this.label194.Size = new System.Drawing.Size(27, 16);
			this.label194.TabIndex = 413;
			this.label194.Text = "0.01";
			// 
			// textBox186
			// 
			this.textBox186.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox186.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox186.Location = new System.Drawing.Point(610, 206);
			this.textBox186.Name = "textBox186";
			this.textBox186.Size = new System.Drawing.Size(144, 20);
			this.textBox186.TabIndex = 412;
			this.textBox186.Text = "";
			this.textBox186.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textBox186.Leave += new System.EventHandler(this.textBox181_Leave);
			this.textBox186.Enter += new System.EventHandler(this.textBox182_Enter);
			// 
			// label193
			// 
			this.label193.AutoSize = true;
			this.label193.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label193.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label193.Location = new System.Drawing.Point(32, 392);
			this.label193.Name = "label193";
			this.label193.Size = new System.Drawing.Size(563, 16);
			this.label193.TabIndex = 411;
			this.label193.Text = "17.  CANTIDAD A REMITIR (sume líneas 13, 14, 15 y 16).............................................................................";
			// 
			// label192
			// 
			this.label192.AutoSize = true;
			this.label192.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label192.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label192.Location = new System.Drawing.Point(32, 372);
			this.label192.Name = "label192";
			this.label192.Size = new System.Drawing.Size(568, 16);
			this.label192.TabIndex = 410;
			this.label192.Text = "16. Penalidades / Penalties.............................................................................................................................";
			// 
			// label188
			// 
			this.label188.AutoSize = true;
			this.label188.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label188.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label188.Location = new System.Drawing.Point(32, 350);
			this.label188.Name = "label188";
			this.label188.Size = new System.Drawing.Size(562, 16);
			this.label188.TabIndex = 409;
			this.label188.Text = "15. Recargos / Surcharges............................................................................................................................";
			// 
			// label189
			// 
			this.label189.AutoSize = true;
			this.label189.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label189.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label189.Location = new System.Drawing.Point(40, 232);
			this.label189.Name = "label189";
			this.label189.Size = new System.Drawing.Size(563, 16);
			this.label189.TabIndex = 408;
			this.label189.Text = "9.  Ajuste de 4% Relacionado a la Aportación Comercial...............................................................................";
			// 
			// label190
			// 
			this.label190.AutoSize = true;
			this.label190.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label190.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label190.Location = new System.Drawing.Point(32, 252);
			this.label190.Name = "label190";
			this.label190.Size = new System.Drawing.Size(516, 16);
			this.label190.TabIndex = 407;
			this.label190.Text = "10. Créditos  / Credits......................................................................................................................";
			// 
			// label191
			// 
			this.label191.AutoSize = true;
			this.label191.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label191.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label191.Location = new System.Drawing.Point(38, 212);
			this.label191.Name = "label191";
			this.label191.Size = new System.Drawing.Size(565, 16);
			this.label191.TabIndex = 406;
			this.label191.Text = "8.  Aportación Ciudadana Total (sumar o restar línea 7 de línea 6).................................................................";
			// 
			// label186
			// 
			this.label186.AutoSize = true;
			this.label186.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label186.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label186.Location = new System.Drawing.Point(32, 292);
			this.label186.Name = "label186";
			this.label186.Size = new System.Drawing.Size(566, 16);
			this.label186.TabIndex = 405;
			this.label186.Text = "12. Depósitos Hechos Durante Período / Deposits Made during this Period.../Pre pagos................................";
			// 
			// label187
			// 
			this.label187.AutoSize = true;
			this.label187.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label187.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label187.Location = new System.Drawing.Point(32, 272);
			this.label187.Name = "label187";
			this.label187.Size = new System.Drawing.Size(568, 16);
			this.label187.TabIndex = 404;
			this.label187.Text = "11. Aportación Ciudadana después de créditos (reste líneas 9 y 10 de la línea 8)...........................................";
			// 
			// label185
			// 
			this.label185.AutoSize = true;
			this.label185.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label185.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label185.Location = new System.Drawing.Point(32, 332);
			this.label185.Name = "label185";
			this.label185.Size = new System.Drawing.Size(565, 16);
			this.label185.TabIndex = 403;
			this.label185.Text = "14. Intereses / Interests..................................................................................................................................";
			// 
			// label184
			// 
			this.label184.AutoSize = true;
			this.label184.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label184.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label184.Location = new System.Drawing.Point(32, 312);
			this.label184.Name = "label184";
			this.label184.Size = new System.Drawing.Size(575, 16);
			this.label184.TabIndex = 402;
			this.label184.Text = "13. Aportación Ciudadana a pagar (reste línea 12 de la línea 11)......................................................................";
			// 
			// label183
			// 
			this.label183.AutoSize = true;
			this.label183.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label183.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label183.Location = new System.Drawing.Point(38, 174);
			this.label183.Name = "label183";
			this.label183.Size = new System.Drawing.Size(560, 16);
			this.label183.TabIndex = 401;
			this.label183.Text = "6.  Aportación Ciudadana (multiplicar línea 4 por la línea 5)..........................................................................";
			// 
			// label182
			// 
			this.label182.AutoSize = true;
			this.label182.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label182.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label182.Location = new System.Drawing.Point(38, 192);
			this.label182.Name = "label182";
			this.label182.Size = new System.Drawing.Size(561, 16);
			this.label182.TabIndex = 400;
			this.label182.Text = "7.  Ajuste por Fracciones de Centavo / Adjustment for Fractions of Cents.....................................................";
			// 
			// label181
			// 
			this.label181.AutoSize = true;
			this.label181.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label181.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label181.Location = new System.Drawing.Point(38, 150);
			this.label181.Name = "label181";
			this.label181.Size = new System.Drawing.Size(680, 16);
			this.label181.TabIndex = 399;
			this.label181.Text = "5. Tasa de Aportación Ciudadana / Municipal Citizen Contribution Rate...........................................................................................";
			// 
			// label180
			// 
			this.label180.AutoSize = true;
			this.label180.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label180.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label180.Location = new System.Drawing.Point(38, 132);
			this.label180.Name = "label180";
			this.label180.Size = new System.Drawing.Size(562, 16);
			this.label180.TabIndex = 398;
			this.label180.Text = "4. Ventas Sujetas a la Aportación Ciudadana (restar líneas 2 y 3 de línea 1).................................................";
			// 
			// label179
			// 
			this.label179.AutoSize = true;
			this.label179.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label179.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label179.Location = new System.Drawing.Point(38, 110);
			this.label179.Name = "label179";
			this.label179.Size = new System.Drawing.Size(562, 16);
			this.label179.TabIndex = 397;
			this.label179.Text = "3. Devoluciones de las Ventas al Detal / Returns of Retail Sales...................................................................";
			// 
			// label178
			// 
			this.label178.AutoSize = true;
			this.label178.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label178.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label178.Location = new System.Drawing.Point(38, 94);
			this.label178.Name = "label178";
			this.label178.Size = new System.Drawing.Size(568, 16);
			this.label178.TabIndex = 396;
			this.label178.Text = "2. Exclusiones / Exclusions.............................................................................................................................";
			// 
			// label175
			// 
			this.label175.AutoSize = true;
			this.label175.BackColor = System.Drawing.Color.WhiteSmoke;
			this.label175.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label175.Location = new System.Drawing.Point(38, 72);
			this.label175.Name = "label175";
			this.label175.Size = new System.Drawing.Size(562, 16);
			this.label175.TabIndex = 395;
			this.label175.Text = "1. Ventas Brutas / Gross Sales......................................................................................................................";
			// 
			// textBox185
			// 
			this.textBox185.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox185.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox185.Location = new System.Drawing.Point(610, 186);
			this.textBox185.Name = "textBox185";
			this.textBox185.Size = new System.Drawing.Size(144, 20);
			this.textBox185.TabIndex = 394;
			this.textBox185.Text = "";
			this.textBox185.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textBox185.Leave += new System.EventHandler(this.textBox181_Leave);
			this.textBox185.Enter += new System.EventHandler(this.textBox182_Enter);
			// 
			// textBox184
			// 
			this.textBox184.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox184.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox184.Location = new System.Drawing.Point(610, 166);
			this.textBox184.Name = "textBox184";
			this.textBox184.Size = new System.Drawing.Size(144, 20);
			this.textBox184.TabIndex = 393;
			this.textBox184.Text = "";
			this.textBox184.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textBox184.Leave += new System.EventHandler(this.textBox181_Leave);
			this.textBox184.Enter += new System.EventHandler(this.textBox182_Enter);
			// 
			// textBox183
			// 
			this.textBox183.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox183.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox183.Location = new System.Drawing.Point(610, 126);
			this.textBox183.Name = "textBox183";
			this.textBox183.Size = new System.Drawing.Size(144, 20);
			this.textBox183.TabIndex = 392;
			this.textBox183.Text = "";
			this.textBox183.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textBox183.Leave += new System.EventHandler(this.textBox181_Leave);
			this.textBox183.Enter += new System.EventHandler(this.textBox182_Enter);
			// 
			// textBox182
			// 
			this.textBox182.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox182.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox182.Location = new System.Drawing.Point(610, 106);
			this.textBox182.Name = "textBox182";
			this.textBox182.Size = new System.Drawing.Size(144, 20);
			this.textBox182.TabIndex = 391;
			this.textBox182.Text = "";
			this.textBox182.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textBox182.Leave += new System.EventHandler(this.textBox181_Leave);
			this.textBox182.Enter += new System.EventHandler(this.textBox182_Enter);
			// 
			// textBox181
			// 
			this.textBox181.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox181.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox181.Location = new System.Drawing.Point(610, 86);
			this.textBox181.Name = "textBox181";
			this.textBox181.Size = new System.Drawing.Size(144, 20);
			this.textBox181.TabIndex = 390;
			this.textBox181.Text = "";
			this.textBox181.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textBox181.Leave += new System.EventHandler(this.textBox181_Leave);
			this.textBox181.Enter += new System.EventHandler(this.textBox182_Enter);
			// 
			// textBox180
			// 
			this.textBox180.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.textBox180.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.textBox180.Location = new System.Drawing.Point(610, 66);
			this.textBox180.Name = "textBox180";
			this.textBox180.Size = new System.Drawing.Size(144, 20);
			this.textBox180.TabIndex = 389;
			this.textBox180.Text = "";
			this.textBox180.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.textBox180.Leave += new System.EventHandler(this.textBox181_Leave);
			this.textBox180.Enter += new System.EventHandler(this.textBox182_Enter);
			// 
			// Form1Venta
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.BackColor = System.Drawing.Color.WhiteSmoke;
			this.ClientSize = new System.Drawing.Size(842, 412);
			this.Controls.Add(this.textBox204);
			this.Controls.Add(this.textBox203);
			this.Controls.Add(this.textBox202);
			this.Controls.Add(this.label216);
			this.Controls.Add(this.textBox201);
			this.Controls.Add(this.textBox200);
			this.Controls.Add(this.textBox199);
			this.Controls.Add(this.label215);
			this.Controls.Add(this.label214);
			this.Controls.Add(this.checkBox59);
			this.Controls.Add(this.pictureBox6);
			this.Controls.Add(this.textBox197);
			this.Controls.Add(this.label211);
			this.Controls.Add(this.tittulolabel);
			this.Controls.Add(this.pictureBox5);
			this.Controls.Add(this.textBox196);
			this.Controls.Add(this.pictureBox4);
			this.Controls.Add(this.comboBox12);
			this.Controls.Add(this.linkLabel16);
			this.Controls.Add(this.linkLabel15);
			this.Controls.Add(this.comboBox11);
			this.Controls.Add(this.textBox195);
			this.Controls.Add(this.textBox194);
			this.Controls.Add(this.textBox193);
			this.Controls.Add(this.label210);
			this.Controls.Add(this.label209);
			this.Controls.Add(this.label208);
			this.Controls.Add(this.label207);
			this.Controls.Add(this.textBox192);
			this.Controls.Add(this.label206);
			this.Controls.Add(this.label205);
			this.Controls.Add(this.label204);
			this.Controls.Add(this.textBox191);
			this.Controls.Add(this.textBox190);
			this.Controls.Add(this.textBox189);
			this.Controls.Add(this.textBox188);
			this.Controls.Add(this.textBox187);
			this.Controls.Add(this.label203);
			this.Controls.Add(this.label202);
			this.Controls.Add(this.label201);
			this.Controls.Add(this.label200);
			this.Controls.Add(this.label199);
			this.Controls.Add(this.label198);
			this.Controls.Add(this.label197);
			this.Controls.Add(this.label196);
			this.Controls.Add(this.label195);
			this.Controls.Add(this.label194);
			this.Controls.Add(this.textBox186);
			this.Controls.Add(this.label193);
			this.Controls.Add(this.label192);
			this.Controls.Add(this.label188);
			this.Controls.Add(this.label189);
			this.Controls.Add(this.label190);
			this.Controls.Add(this.label191);
			this.Controls.Add(this.label186);
			this.Controls.Add(this.label187);
			this.Controls.Add(this.label185);
			this.Controls.Add(this.label184);
			this.Controls.Add(this.label183);
			this.Controls.Add(this.label182);
			this.Controls.Add(this.label181);
			this.Controls.Add(this.label180);
			this.Controls.Add(this.label179);
			this.Controls.Add(this.label178);
			this.Controls.Add(this.label175);
			this.Controls.Add(this.textBox185);
			this.Controls.Add(this.textBox184);
			this.Controls.Add(this.textBox183);
			this.Controls.Add(this.textBox182);
			this.Controls.Add(this.textBox181);
			this.Controls.Add(this.textBox180);
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "Form1Venta";
			this.Text = "Form1Venta";
			this.Closing += new System.ComponentModel.CancelEventHandler(this.Form1Venta_Closing);
			this.Load += new System.EventHandler(this.Form1Venta_Load);
			this.ResumeLayout(false);

		}
		#endregion

		

		/// <summary>
		/// Maps index 0 to 11 to the two-digit month "01" to "12" used in the record key, then
		/// loads that month's record. Switching month does not store the current entries first.
		/// </summary>
		private void comboBox11_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			
			// With no selection, the month text is left as it was, but the lookup below still
			// runs.
			if(comboBox11.SelectedIndex != -1)
			{
				if(comboBox11.SelectedIndex == 0)
				{
					// Index follows the item order ENERO to DICIEMBRE, so for example MARZO at
					// index 2 gives "03".
					textBox200.Text = "01";
				}
				if(comboBox11.SelectedIndex == 1)
				{
					textBox200.Text = "02";
				}
				if(comboBox11.SelectedIndex == 2)
				{
					textBox200.Text = "03";
				}
				if(comboBox11.SelectedIndex == 3)
				{
					textBox200.Text = "04";
				}
				if(comboBox11.SelectedIndex == 4)
				{
					textBox200.Text = "05";
				}
				if(comboBox11.SelectedIndex == 5)
				{
					textBox200.Text = "06";
				}
				if(comboBox11.SelectedIndex == 6)
				{
					textBox200.Text = "07";
				}
				if(comboBox11.SelectedIndex == 7)
				{
					textBox200.Text = "08";
				}
				if(comboBox11.SelectedIndex == 8)
				{
					textBox200.Text = "09";
				}
				if(comboBox11.SelectedIndex == 9)
				{
					textBox200.Text = "10";
				}
				if(comboBox11.SelectedIndex == 10)
				{
					textBox200.Text = "11";
				}
				if(comboBox11.SelectedIndex == 11)
				{
					textBox200.Text = "12";
				}
			}
			// The lookup uses this month together with the town and year already on screen.
			Escojerreventamensualmun();
		}

		/// <summary>
		/// Only San Juan, Carolina and Guaynabo set the rate in label194. Any other town keeps the
		/// rate shown before. Switching town does not store the current entries first.
		/// </summary>
		private void comboBox12_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			
			if(comboBox12.SelectedIndex != -1)
			{
				// textBox196 holds the town name and is the town key for lookup, saving, the tax
				// rate in suma and the choice of printer path.
				textBox196.Text = comboBox12.SelectedItem.ToString();
				if(textBox196.Text == "San Juan")
				{
					// Once shown, the help icon stays visible even after switching to another
					// town, since nothing here hides it again.
					pictureBox6.Visible = true;
					label194.Text = ".01";
				}
				if(textBox196.Text == "Carolina")
				{
					label194.Text = ".015";
				}
				if(textBox196.Text == "Guaynabo")
				{
					pictureBox6.Visible = true;
					label194.Text = ".015";
				}
				// Runs only for a real selection, unlike the month handler.
				Escojerreventamensualmun();
			}
		}

		/// <summary>
		/// This only updates the in-memory list. The list is written to storage only when the form
		/// closes.
		/// </summary>
		private void pictureBox5_Click(object sender, System.EventArgs e)
		{
			updaterecordventamensualmun();
			MessageBox.Show("Data Guardada");
		}

		private void pictureBox6_Click(object sender, System.EventArgs e)
		{
			// Modal, so the form waits until the help window closes.
			Formhelp fh = new Formhelp();
			fh.ShowDialog(this);
		}

		private void pictureBox4_Click(object sender, System.EventArgs e)
		{
			// Gives the pressed look; pictureBox4_MouseUp removes it.
			pictureBox4.BorderStyle = BorderStyle.Fixed3D;

			datas[0] = textBox180.Text;
			datas[1] = textBox181.Text;
			datas[2] = textBox182.Text;
			datas[3] = textBox183.Text;
			datas[4] = textBox184.Text;
			datas[5] = textBox185.Text;
			datas[6] = textBox186.Text;
			datas[7] = textBox187.Text;
			datas[8] = textBox188.Text;
			datas[9] = textBox189.Text;
			datas[10] = textBox190.Text;
			datas[11] = textBox191.Text;
			datas[12] = textBox192.Text;
			datas[13] = textBox193.Text;
			datas[14] = textBox194.Text;
			datas[15] = textBox195.Text;
			datas[16] = textBox196.Text;
			datas[17] = textBox196.Text;

			
			// Heading is the caller's array, so entries blanked here stay blank for later prints
			// and for the caller. This branch must run before datas[28] and datas[46..49] are
			// filled, since those read the entries it may blank.
			if(TipoPlanilla == 1)
			{
				datas[20] = Heading[28];
				datas[19] = Heading[24] + " " + Heading[23] + " " + Heading[22];
				datas[34] = Heading[1] + Heading[25];
				
				Heading[37] = " ";
				Heading[10] = " ";	
				
			}
			else
			{
				Heading[28] = " ";
				Heading[24] = " ";
				Heading[23] = " ";
				Heading[22] = " ";
			
				datas[19] = Heading[37];
				datas[20] = Heading[10];
				
			}
		
			datas[21] = Heading[78];
			// Month and year joined with " /", for example "03 /2006".
			datas[22] = textBox200.Text + " /" + textBox201.Text;
			datas[23] = Heading[4];
			datas[24] = Heading[5];
			datas[25] = Heading[76];
			datas[26] = Heading[74];
			datas[27] = Heading[6];
			datas[28] = Heading[28];
			// Slots 35 to 40 carry the two filing dates as raw day, month and year texts.
			datas[35] = textBox199.Text;
			datas[36] = textBox200.Text;
			datas[37] = textBox201.Text;
			datas[38] = textBox202.Text;
			datas[39] = textBox203.Text;
			datas[40] = textBox204.Text;
			datas[46] = Heading[28] + " ";
			datas[47] = Heading[10] + " ";
			datas[48] = Heading[24] + " " + Heading[23] + " " + Heading[22];
			datas[49] = Heading[37] + " ";

			string pdf = "";
			string programa = "AcroRd32.exe";
			// San Juan and Guaynabo are printed directly through pd_PrintPage. The other towns go
			// through ClasxtrasVenta, and the PDF is opened only when its call returns true.
			if(textBox196.Text == "San Juan")
			{
				// Each town has its own independent block. A town text matching none of the six
				// names prints nothing.
				PrintDocument printdoc = new PrintDocument();
				printdoc.PrintPage += new PrintPageEventHandler(this.pd_PrintPage);
				printdoc.Print();
			}	
			if(textBox196.Text == "Guaynabo")
			{
				PrintDocument printdoc = new PrintDocument();
				printdoc.PrintPage += new PrintPageEventHandler(this.pd_PrintPage);
				printdoc.Print();
			}
			if(textBox196.Text == "Carolina")
			{
				ClasxtrasVenta cl = new ClasxtrasVenta();
				// Must be set before the town method is called, so the helper sees the current
				// flag.
				cl.datasalidasyactivado = datasalidasyactivado;

				// pdf_generado is read only after this returns true.
				if(cl.Carolinasaletax(datas))
				{
					pdf = cl.pdf_generado;
					// Launch is given the reader executable name and the path of the generated
					// PDF.
					lasador_de_programas otr = new lasador_de_programas(programa, pdf, true, ""); 
					otr.Launch();	
				}
			}
			if(textBox196.Text == "Caguas")
			{
				ClasxtrasVenta cl = new ClasxtrasVenta();
				cl.datasalidasyactivado = datasalidasyactivado;

				if(cl.Caguasaletax(datas))
				{
					pdf = cl.pdf_generado;
					lasador_de_programas otr = new lasador_de_programas(programa, pdf, true, ""); 
					otr.Launch();	
				}
			}
			if(textBox196.Text == "Hormigueros")
			{
				ClasxtrasVenta cl = new ClasxtrasVenta();
				cl.datasalidasyactivado = datasalidasyactivado;

				if(cl.Hormigerosaletax(datas))
				{
					pdf = cl.pdf_generado;
					lasador_de_programas otr = new lasador_de_programas(programa, pdf, true, ""); 
					otr.Launch();	
				}
			}
			if(textBox196.Text == "Ponce")
			{
				ClasxtrasVenta cl = new ClasxtrasVenta();
				cl.datasalidasyactivado = datasalidasyactivado;

				if(cl.Poncesaletax(datas))
				{
					pdf = cl.pdf_generado;
					lasador_de_programas otr = new lasador_de_programas(programa, pdf, true, ""); 
					otr.Launch();	
				}
			}
		}

		/// <summary>
		/// Runs once per page. HasMorePages is never set, so each print is one page.
		/// </summary>
		private void pd_PrintPage(object sender, PrintPageEventArgs ev)
		{

			// Read at print time, so the pre-printed-form choice follows the checkbox as it is
			// when printing starts.
			sj.Preimpreso = checkBox59.Checked;
			sj.datasalidasyactivado = datasalidasyactivado;

			if(textBox196.Text == "San Juan")
			{
				// Both calls draw from the datas filled in pictureBox4_Click before Print was
				// called.
				sj.imprimirSanj(ev.Graphics, datas);
			}
			if(textBox196.Text == "Guaynabo")
			{
				sj.imprimirGuaynabo(ev.Graphics, datas);
			}

		}
		private void Form1Venta_Load(object sender, System.EventArgs e)
		{
			// Fills the town list and the stored records once, before the user can pick a town or
			// month.
			cargaventamunusipla();
		}
		
		private void Form1Venta_Closing(object sender, System.ComponentModel.CancelEventArgs e)
		{
			try
			{
				// The month on screen is folded into the list before writing, so edits not yet
				// saved with the button are kept.
				updaterecordventamensualmun();
				ventamensualmun.TrimToSize();
				// Sized after trimming, so the copy has exactly one slot per entry.
				string[] objStr = new string[ventamensualmun.Count];
				// CopyTo into a string[] needs every element to be a string. All entries come from
				// text boxes, string literals or the loaded string array.
				ventamensualmun.CopyTo(objStr);
				c.Guardadatabin(objStr,Clientid+dt.Saletax,Servidor);
				
			}
			catch(Exception ex)
			{
				// e.Cancel is never set, so the form still closes when saving fails.
				c.trampa(1,ex.Message); 
			}
			
		}

		void updaterecordventamensualmun()
		{
			try
			{
				// Set when at least one record matches; otherwise a new record is appended below.
				bool hallado = false;

				// Records are flat runs of 33 strings. Each run holds "separador", the sixteen
				// amount boxes textBox180..195 at t+1..t+16, the town at t+17, the filing dates
				// from textBox199..204 at t+18..t+23, and nine blanks. A record matches on month
				// (t+19), year (t+20) and town (t+17).
				for(int t = 0; t < ventamensualmun.Count-10; t++)
				{
					// Every matching record is overwritten, because the loop does not stop at the
					// first hit.
					if(ventamensualmun[t].ToString()== "separador" && ventamensualmun[t+19].ToString() == textBox200.Text && ventamensualmun[t+20].ToString() == textBox201.Text && ventamensualmun[t+17].ToString() == textBox196.Text)
					{
						ventamensualmun[t+1] = textBox180.Text;    
						ventamensualmun[t+2] = textBox181.Text;   
						ventamensualmun[t+3] = textBox182.Text;   
						ventamensualmun[t+4] = textBox183.Text;   
						ventamensualmun[t+5] = textBox184.Text;
						ventamensualmun[t+6] = textBox185.Text; 
						ventamensualmun[t+7] = textBox186.Text; 
						ventamensualmun[t+8] = textBox187.Text; 
						ventamensualmun[t+9] = textBox188.Text; 
						ventamensualmun[t+10] = textBox189.Text; 
						ventamensualmun[t+11] = textBox190.Text; 
						ventamensualmun[t+12] = textBox191.Text; 
						ventamensualmun[t+13] = textBox192.Text; 
						ventamensualmun[t+14] = textBox193.Text; 
						ventamensualmun[t+15] = textBox194.Text; 
						ventamensualmun[t+16] = textBox195.Text;  
						ventamensualmun[t+18] = textBox199.Text; 						     
						ventamensualmun[t+19] = textBox200.Text; 						     
						ventamensualmun[t+20] = textBox201.Text; 						     
						ventamensualmun[t+21] = textBox202.Text; 						     
						ventamensualmun[t+22] = textBox203.Text; 						     
						ventamensualmun[t+23] = textBox204.Text; 						     
						
						// Only the amounts and the date fields are written. The town at t+17 and
						// the "separador" mark already match.
						hallado = true;
						
					}
				}
				// With an empty list the loop bound is -10, so nothing is scanned and the first
				// record goes to index 0: "separador" at 0, town at 17, month at 19, year at 20.
				// The next record starts at 33.
				if(!hallado)
				{
					// This append order must stay in step with the t+n offsets used above and in
					// Escojerreventamensualmun. Shifting one entry misaligns every record read
					// later.
					ventamensualmun.Add("separador");	
					ventamensualmun.Add(textBox180.Text);    
					ventamensualmun.Add(textBox181.Text);   
					ventamensualmun.Add(textBox182.Text);   
					ventamensualmun.Add(textBox183.Text);   
					ventamensualmun.Add(textBox184.Text);
					ventamensualmun.Add(textBox185.Text); 
					ventamensualmun.Add(textBox186.Text); 
					ventamensualmun.Add(textBox187.Text); 
					ventamensualmun.Add(textBox188.Text); 
					ventamensualmun.Add(textBox189.Text); 
					ventamensualmun.Add(textBox190.Text); 
					ventamensualmun.Add(textBox191.Text); 
					ventamensualmun.Add(textBox192.Text); 
					ventamensualmun.Add(textBox193.Text); 
					ventamensualmun.Add(textBox194.Text);
					ventamensualmun.Add(textBox195.Text);
					ventamensualmun.Add(textBox196.Text); 
					ventamensualmun.Add(textBox199.Text); 
					ventamensualmun.Add(textBox200.Text); 
					ventamensualmun.Add(textBox201.Text); 
					ventamensualmun.Add(textBox202.Text); 
					ventamensualmun.Add(textBox203.Text); 
					ventamensualmun.Add(textBox204.Text);
					// Nine blanks bring the record to 33 entries: 1 mark, 16 amounts, 1 town, 6
					// date fields, 9 blanks.
					ventamensualmun.Add("");	
					ventamensualmun.Add("");	
					ventamensualmun.Add("");	
					ventamensualmun.Add("");	
					ventamensualmun.Add("");	
					ventamensualmun.Add("");
					ventamensualmun.Add("");	
					ventamensualmun.Add("");	
					ventamensualmun.Add("");	
					
						
				}
			}
			catch(Exception ex)
			{
				c.trampa(1,ex.Message);
			}

		}

		void cargaventamunusipla()
		{
			try
			{
				// Towns are added before the stored data is read, so the list is filled even if
				// reading fails.
				comboBox12.Items.Add(Classpueblos_crimypat.Pueblos.Caguas.ToString());
				comboBox12.Items.Add(Classpueblos_crimypat.Pueblos.Carolina.ToString());
				comboBox12.Items.Add(Classpueblos_crimypat.Pueblos.Guaynabo.ToString());
				comboBox12.Items.Add(Classpueblos_crimypat.Pueblos.Hormigueros.ToString());
				comboBox12.Items.Add(Classpueblos_crimypat.Pueblos.Ponce.ToString());
			
				// The underscore is replaced so the entry reads "San Juan", the exact text
				// compared against textBox196 throughout the form.
				comboBox12.Items.Add(Classpueblos_crimypat.Pueblos.San_Juan.ToString().Replace("_", " "));

				// Clientid and Servidor must be set before the form loads, because the storage key
				// is built from them here. A null result leaves the record list empty. Any
				// exception only shows the no-data message.
				string[] datos = c.BinRecordLector(Clientid+dt.Saletax,Servidor);
			
				// A non-null array replaces the whole list, so records read in earlier are
				// dropped.
				if(datos !=null)
				{
					ventamensualmun.Clear();
					ventamensualmun.AddRange(datos);
				}

			}
			catch(Exception)
			{
				MessageBox.Show("No Hay Data Guardada");
			}

		}
		bool Escojerreventamensualmun()
		{

			try
			{

				bool hallado = false;
				// Captured before the loop, because each match overwrites textBox201 with the
				// stored year.
				string anio = textBox201.Text;

				for(int t = 0; t < ventamensualmun.Count-10; t++)
				{
				
					// The month is compared as text, so "1" does not match a record stored as
					// "01". comboBox11 always writes two digits. If several records match, the
					// one of the year on screen wins, else the last one. When none matches, the
					// boxes keep what they showed before.
					if(ventamensualmun[t].ToString()== "separador" && ventamensualmun[t+19].ToString() == textBox200.Text && ventamensualmun[t+17].ToString() == textBox196.Text)
					{
						// The month and town are not reloaded, since they are the lookup key.
						textBox180.Text = ventamensualmun[t+1].ToString();     
						textBox181.Text = ventamensualmun[t+2].ToString();    
						textBox182.Text = ventamensualmun[t+3].ToString();    
						textBox183.Text = ventamensualmun[t+4].ToString();    
						textBox184.Text = ventamensualmun[t+5].ToString(); 
						textBox185.Text = ventamensualmun[t+6].ToString();  
						textBox186.Text = ventamensualmun[t+7].ToString();  
						textBox187.Text = ventamensualmun[t+8].ToString();  
						textBox188.Text = ventamensualmun[t+9].ToString();  
						textBox189.Text = ventamensualmun[t+10].ToString();  
						textBox190.Text = ventamensualmun[t+11].ToString();  
						textBox191.Text = ventamensualmun[t+12].ToString();  
						textBox192.Text = ventamensualmun[t+13].ToString();  
						textBox193.Text = ventamensualmun[t+14].ToString();  
						textBox194.Text = ventamensualmun[t+15].ToString();  
						textBox195.Text = ventamensualmun[t+16].ToString();
						
						// The second date group (textBox202..204) and the first-date day and year
						// are reloaded. The first-date month, textBox200, stays as the lookup key.
						textBox199.Text = ventamensualmun[t+18].ToString();  

						textBox201.Text = ventamensualmun[t+20].ToString();  
						textBox202.Text = ventamensualmun[t+21].ToString();  
						textBox203.Text = ventamensualmun[t+22].ToString();  
						textBox204.Text = ventamensualmun[t+23].ToString();
						hallado = true;
						// A match in the year captured before the loop ends the scan; otherwise
						// scanning continues and later matches overwrite the boxes.
						if(ventamensualmun[t+20].ToString() == anio)
						{
							break;
						}
					}
				}
				// Both callers ignore this result.
				return hallado;
				
			}
			catch(Exception ex)
			{
				c.trampa(1,ex.Message);
				return false;
			}

		}
		void suma()
		{	
			
			try
			{

				float suma = 0;
		
				// When false, suma leaves every box unchanged.
				if(autocalcular == true)
				{
		
					suma = (float)c.tranformacadeadouble(textBox180.Text);
					suma -= (float)c.tranformacadeadouble(textBox181.Text);
					suma -= (float)c.tranformacadeadouble(textBox182.Text);
					// Custom "#" formats drop trailing zeros and show zero as an empty box, so
					// 3.80 appears as "3.8" and 0 as "".
					textBox183.Text = suma.ToString("###,###,###,###.##");
					// The rate comes from the label text set by comboBox12, so a town that does
					// not set it uses whatever rate was shown last.
					suma = suma * (float)c.tranformacadeadouble(label194.Text);
					textBox184.Text = suma.ToString("###,###,###,###.##");
	
					if(ajusteFracioncentabo == true)
					{
						suma = suma - (float)c.tranformacadeadouble(textBox185.Text);
					}
					else
					{
						suma = suma + (float)c.tranformacadeadouble(textBox185.Text);
					}
					textBox186.Text = suma.ToString("###,###,###,###.##");
					double suma2 = 0;
					double tasa = .04;
					if(textBox196.Text == "Carolina")
					{
						tasa = .03;
					}
					
					suma2 = tasa * c.tranformacadeadouble(textBox186.Text);
					suma = (float)suma2;
					textBox187.Text = suma.ToString("###,###,###,###.##");
					suma = (float)c.tranformacadeadouble(textBox186.Text);
					suma = suma - (float)c.tranformacadeadouble(textBox187.Text);
					suma = suma - (float)c.tranformacadeadouble(textBox188.Text); 
					textBox189.Text = suma.ToString("###,###,###,###.##");
					suma = suma - (float)c.tranformacadeadouble(textBox190.Text); 
					textBox191.Text = suma.ToString("###,###,###,###.##");
					suma = suma + (float)c.tranformacadeadouble(textBox192.Text);
					suma = suma + (float)c.tranformacadeadouble(textBox193.Text);
					suma = suma + (float)c.tranformacadeadouble(textBox194.Text);
					textBox195.Text = suma.ToString("###,###,###,###.##");
				}
			}
			catch(Exception)
			{
				// An exception stops the chain midway, so boxes computed before the failure keep
				// their new values and the rest keep their old ones.
				c.trampa("Error Matemático");
			}

		}
		/// <summary>
		/// Shared Leave handler for every amount box: recompute first, then clear the entry
		/// highlight.
		/// </summary>
		private void textBox181_Leave(object sender, System.EventArgs e)
		{
			suma();
			salir(sender);
		}

		private void textBox182_Enter(object sender, System.EventArgs e)
		{
			// Shared Enter handler for the same boxes that use textBox181_Leave.
			entrada(sender);
		}

		private void linkLabel16_LinkClicked(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
		{

			ajusteFracioncentabo = true;
			suma();
		}

		private void linkLabel15_LinkClicked(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
		{
			ajusteFracioncentabo = false;
			suma();
		}

		private void pictureBox5_MouseHover(object sender, System.EventArgs e)
		{
			pictureBox5.BorderStyle = BorderStyle.Fixed3D;
			ToolTip1.SetToolTip(pictureBox5, "Guardar.");
		}

		private void pictureBox5_MouseLeave(object sender, System.EventArgs e)
		{
			pictureBox5.BorderStyle = BorderStyle.None;
		}

		private void pictureBox5_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			pictureBox5.BorderStyle = BorderStyle.None;
		}

		private void pictureBox4_MouseHover(object sender, System.EventArgs e)
		{
			pictureBox4.BorderStyle = BorderStyle.Fixed3D;
		}

		private void pictureBox4_MouseLeave(object sender, System.EventArgs e)
		{
			pictureBox4.BorderStyle = BorderStyle.None;
		}

		private void pictureBox4_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			pictureBox4.BorderStyle = BorderStyle.None;
		}

		private bool ajusteFracioncentabo = false;
		/// <summary>
		/// Restores the white background of whichever box lost focus.
		/// </summary>
		void salir(object sender)
		{
			// Compares by reference, so only the exact control passed as sender changes color.
			if(sender == textBox180)
			{
				textBox180.BackColor = wth;
			}
			if(sender == textBox181)
			{
				textBox181.BackColor = wth;
			}
			if(sender == textBox182)
			{
				textBox182.BackColor = wth;
			}
			if(sender == textBox183)
			{
				textBox183.BackColor = wth;
			}
			if(sender == textBox184)
			{
				textBox184.BackColor = wth;
			}
			if(sender == textBox185)
			{
				textBox185.BackColor = wth;
			}
			if(sender == textBox186)
			{
				textBox186.BackColor = wth;
			}
			if(sender == textBox187)
			{
				textBox187.BackColor = wth;
			}
			if(sender == textBox188)
			{
				textBox188.BackColor = wth;
			}
			if(sender == textBox189)
			{
				textBox189.BackColor = wth;
			}
			if(sender == textBox190)
			{
				textBox190.BackColor = wth;
			}
			if(sender == textBox191)
			{
				textBox191.BackColor = wth;
			}
			if(sender == textBox192)
			{
				textBox192.BackColor = wth;
			}
			if(sender == textBox193)
			{
				textBox193.BackColor = wth;
			}
			if(sender == textBox194)
			{
				textBox194.BackColor = wth;
			}
			if(sender == textBox195)
			{
				textBox195.BackColor = wth;
			}
			if(sender == textBox196)
			{
				textBox196.BackColor = wth;
			}
			if(sender == textBox197)
			{
				textBox197.BackColor = wth;
			}
			if(sender == textBox199)
			{
				textBox199.BackColor = wth;
			}
			if(sender == textBox200)
			{
				textBox200.BackColor = wth;
			}
			if(sender == textBox201)
			{
				textBox201.BackColor = wth;
			}
			if(sender == textBox202)
			{
				textBox202.BackColor = wth;
			}
			if(sender == textBox203)
			{
				textBox203.BackColor = wth;
			}
			if(sender == textBox204)
			{
				textBox204.BackColor = wth;
			}
			
		}
		/// <summary>
		/// Paints the yellow highlight on whichever box gained focus.
		/// </summary>
		void entrada(object sender)
		{
		
			if(sender == textBox180)
			{
				textBox180.BackColor = cl;
			}
			if(sender == textBox181)
			{
				textBox181.BackColor = cl;
			}
			if(sender == textBox182)
			{
				textBox182.BackColor = cl;
			}
			if(sender == textBox183)
			{
				textBox183.BackColor = cl;
			}
			if(sender == textBox184)
			{
				textBox184.BackColor = cl;
			}
			if(sender == textBox185)
			{
				textBox185.BackColor = cl;
			}
			if(sender == textBox186)
			{
				textBox186.BackColor = cl;
			}
			if(sender == textBox187)
			{
				textBox187.BackColor = cl;
			}
			if(sender == textBox188)
			{
				textBox188.BackColor = cl;
			}
			if(sender == textBox189)
			{
				textBox189.BackColor = cl;
			}
			if(sender == textBox190)
			{
				textBox190.BackColor = cl;
			}
			if(sender == textBox191)
			{
				textBox191.BackColor = cl;
			}
			if(sender == textBox192)
			{
				textBox192.BackColor = cl;
			}
			if(sender == textBox193)
			{
				textBox193.BackColor = cl;
			}
			if(sender == textBox194)
			{
				textBox194.BackColor = cl;
			}
			if(sender == textBox195)
			{
				textBox195.BackColor = cl;
			}
			if(sender == textBox196)
			{
				textBox196.BackColor = cl;
			}
			if(sender == textBox197)
			{
				textBox197.BackColor = cl;
			}
			if(sender == textBox199)
			{
				textBox199.BackColor = cl;
			}
			if(sender == textBox200)
			{
				textBox200.BackColor = cl;
			}
			if(sender == textBox201)
			{
				textBox201.BackColor = cl;
			}
			if(sender == textBox202)
			{
				textBox202.BackColor = cl;
			}
			if(sender == textBox203)
			{
				textBox203.BackColor = cl;
			}
			if(sender == textBox204)
			{
				textBox204.BackColor = cl;
			}
			
		}

	}
}
