/*
 * Extends the Windows Forms DataGrid so its edit, add and delete switches are pushed onto the
 * bound DataView and its column widths scale with the form. It also adds column styles that let
 * the host veto edits, clean currency text, draw pictures and show a floating combo box. GridView
 * reapplies the switches whenever one of them or the DataSource changes. Every column derives from
 * GridViewColumn, whose Edit asks EditVerifier before opening the editor and whose Commit asks
 * EditCommitVerifier only after a keystroke. The combo column keeps the CurrencyManager from Edit
 * so that Commit can write the chosen value back.
 */
namespace VelvaRex
{
	using System;
	using System.Collections;
	using System.ComponentModel;
	using System.Data;
	using System.Drawing;
	using System.Windows.Forms;

	public class GridView : DataGrid
	{
		bool allowEdit;
		bool allowAdd;
		bool allowDelete;

		[
		DefaultValue(true),
		Description("Specifies whether rows can be modified (cells edited)"),
		Category("X-Properties")
		]
		public bool AllowEdit{
			get{return allowEdit;}
			set{allowEdit = value; AdjustView();}
		}

		[
		DefaultValue(true) ,
		Description("Specifies whether new row can be added to GridView"),
		Category("X-Properties")
		]
		public bool AllowAdd{
			get{return allowAdd;}
			set{allowAdd = value; AdjustView();}
		}

		[
		Description("Specifies whether row can be deleted from GridView"),
		Category("X-Properties"),
		DefaultValue(true)
		]
		public bool AllowDelete{
			get{return allowDelete;}
			set{allowDelete = value; AdjustView();}
		}

		public GridView()
		{
			// Each setter calls AdjustView, which returns at once while DataSource is null, so
			// here the setters only store the flags.
			AllowEdit = true;
			AllowAdd = true;
			AllowDelete = true;
		}
		
		/// <summary>
		/// This hides the base property rather than overriding it, so this setter runs only when
		/// the grid is used through a GridView reference.
		/// </summary>
		new public object DataSource{
			get{return base.DataSource;}
			
			set{
				// Pushes any pending cell edit into the old source before the source is switched.
				if(this.ListManager != null)
					this.ListManager.EndCurrentEdit();
				// Any exception in this block is swallowed, and AdjustView still runs afterwards. A
				// plain column style (not a GridViewColumn) has no LooseFocus and is passed over.
				try{
					DataGridTableStyle keptTableStyle = null;
					if (this.TableStyles.Count > 0)
						if(this.TableStyles[0].GridColumnStyles.Count > 0){
							(this.TableStyles[0].GridColumnStyles[this.CurrentCell.ColumnNumber] as GridViewColumn)?.LooseFocus();
							// The first table style loses focus, is removed and is then re-added,
							// so the same style object stays in place for the new source.
							keptTableStyle = this.TableStyles[0];
							this.TableStyles.Clear();
						}
					if(keptTableStyle != null)
						this.TableStyles.Add(keptTableStyle);
					// The old rows' selection goes with them (Mono's DataGrid would keep it).
					ResetSelection();
					base.DataSource = value;
				}catch{}
				AdjustView();
			}
		}
		
		/// <summary>
		/// Mono's DataGrid removes the selected rows on Delete even where the view allows no
		/// deletes, and moves to a cell of a grid without rows on a navigation key; .NET's does
		/// neither. Such keys are left to the focused control.
		/// </summary>
		private bool IsKeyForNoRow(Keys keyData){
			Keys key = keyData & Keys.KeyCode;
			return (key == Keys.Delete && !AllowDelete)
				|| (key >= Keys.PageUp && key <= Keys.Down && (ListManager == null || ListManager.Count == 0));
		}

		/// <summary>
		/// While a cell's edit box has the focus, Mono's DataGrid takes Home, End and the arrow keys
		/// for moving between cells wherever the caret stands, and where its Select has ended the
		/// edit (SelectRowOnCellFocus) it opens the box afresh on any other key and swallows the key.
		/// .NET's leaves Home and End to the box unless its whole text is selected, Left unless the
		/// caret is at the start of the text, Right unless it is at the end, and all other keys but
		/// Up, Down, the page keys, Tab, Enter and Escape. Such keys are left to the box.
		/// </summary>
		private bool IsKeyForEditBox(Keys keyData){
			TextBoxBase box = null;
			foreach(Control control in Controls)
				if(control.Focused)
					box = control as TextBoxBase;
			if(box == null)
				return false;
			switch(keyData & Keys.KeyCode){
				case Keys.Home: case Keys.End: return box.SelectionLength < box.Text.Length;
				case Keys.Left: return box.SelectionStart + box.SelectionLength > 0;
				case Keys.Right: return box.SelectionStart + box.SelectionLength < box.Text.Length;
				case Keys.Up: case Keys.Down: case Keys.PageUp: case Keys.PageDown:
				case Keys.Tab: case Keys.Enter: case Keys.Escape: return false;
			}
			return true;
		}

		protected override bool ProcessDialogKey(Keys keyData){
			return !IsKeyForNoRow(keyData) && !IsKeyForEditBox(keyData) && base.ProcessDialogKey(keyData);
		}

		protected override bool ProcessKeyPreview(ref Message m){
			// 0x100 is WM_KEYDOWN, the message that the grid's keys are handled on.
			return !(m.Msg == 0x100 && (IsKeyForNoRow((Keys)(int)m.WParam) || IsKeyForEditBox((Keys)(int)m.WParam))) && base.ProcessKeyPreview(ref m);
		}

		/// <summary>
		/// Mono's DataGrid ends the edit of its list when the focus leaves it, and throws where
		/// the grid has no list; .NET's does not. A grid without a list has nothing to end.
		/// </summary>
		protected override void OnLeave(EventArgs e){
			if(ListManager != null)
				base.OnLeave(e);
		}

		private void AdjustView(){
			if(DataSource == null)
				return;
			// The bound list must be a DataView, as it is for a DataTable or DataView source; for
			// any other list this cast throws.
			if(this.BindingContext == null)
				return;
			CurrencyManager cm = (CurrencyManager)this.BindingContext[DataSource, base.DataMember];
			DataView dv = (DataView)cm.List;
				dv.AllowEdit = this.AllowEdit;
				dv.AllowNew =this.AllowAdd;
				dv.AllowDelete = this.AllowDelete;
		}

		protected override void OnBindingContextChanged(EventArgs e)
		{
			base.OnBindingContextChanged(e);
			AdjustView();
		}
		
		// change the width of columns to adjust them to loaded windows form form's FontWidth and FontHeght
		protected override void ScaleCore(float dx, float dy) 
		{	
			base.ScaleCore(dx, dy);
			DataGridColumnStyle t = null;
			int totalWidth = 0;
			foreach(DataGridTableStyle dgts in this.TableStyles){
				foreach(DataGridColumnStyle y in dgts.GridColumnStyles){
					// Each width is multiplied by dx and rounded with banker's rounding. For
					// example, 100 × 1.125 = 112.5 becomes 112, and 100 × 1.25 becomes 125.
					y.Width = Convert.ToInt32(Math.Round((y.Width * dx), 0));
					totalWidth += y.Width;
					t = y;
				}
				// The row header width is scaled the same way, so it stays in proportion with the
				// columns.
				dgts.RowHeaderWidth = Convert.ToInt32(Math.Round((dgts.RowHeaderWidth * dx), 0));
				totalWidth += dgts.RowHeaderWidth;
			}
		}
	}

	public class GridViewTableStyle : DataGridTableStyle
	{
		public GridViewTableStyle(){}
	}
	public abstract class GridViewColumn : DataGridTextBoxColumn
	{
		private bool selectRowOnCellFocus;
		private bool readOnly;
		/// <summary>
		/// Set by any key press in the editor and cleared only after an accepted commit.
		/// </summary>
		private bool valueChanged = false;
		public VerifyEdit EditVerifier;
		public VerifyEditCommit EditCommitVerifier;
		/*
		 * If true, row is selected when cell recieves focus
		 */
		[
		DefaultValue(false),
		Description("Specifies whether row is selected when column recieves focus"),
		Category("X-Properties")
		]
		public bool SelectRowOnCellFocus{
			get{return selectRowOnCellFocus;}
			set{selectRowOnCellFocus = value;}
		}
        
		[
		DefaultValue(false) ,
		Description("Indicates whether column is editable"),
		Category("X-Properties")
		]
		public override bool ReadOnly {
			// Returns only this class's own field, so any read-only state kept by the base class
			// is not consulted.
			get {
			   return readOnly;
			}
			set {
				readOnly = value;
			}
		}
		
		public GridViewColumn()
		{
			SelectRowOnCellFocus = false;
			ReadOnly = false;
			this.TextBox.KeyDown += new System.Windows.Forms.KeyEventHandler(TextBox_KeyDown);
		}
		

		protected bool CanEdit(CurrencyManager source, int rowNum){
			// An edit is allowed only if the column is not read-only and EditVerifier is either
			// unset or returns true for the row's DataRow and MappingName. Each list item must be
			// a DataRowView.
			return (!ReadOnly && (EditVerifier == null || EditVerifier((((DataRowView)source.List[rowNum]).Row),this.MappingName)));
		}
		protected override void Edit(CurrencyManager source, int rowNum,
			System.Drawing.Rectangle bounds, bool readOnly, string instantText,
			bool cellIsVisible)
		{
			// The row is selected before the veto check, so it is selected even when the edit is
			// refused.
			if(SelectRowOnCellFocus)
				this.DataGridTableStyle.DataGrid.Select(rowNum);
			if(CanEdit(source, rowNum))
				base.Edit(source, rowNum, bounds, readOnly, instantText, cellIsVisible);
		}

		protected override bool Commit(CurrencyManager source, int rowNum)
		{
			// When the verifier rejects the value, Abort restores the old value but true is still
			// returned, so the grid leaves the cell. Because valueChanged stays set, the next
			// commit asks the verifier again.
			if ((EditCommitVerifier != null) && valueChanged && !EditCommitVerifier(((DataRowView)source.List[rowNum]).Row, this.MappingName, TextBox.Text)) {
				this.Abort(rowNum);
				return true;
			}
			else {
				if(!base.Commit (source, rowNum))
					return false;
				valueChanged = false;
				return true;
			}
		}


		/// <summary>
		/// Exposes the protected ConcedeFocus so that GridView can call it when its DataSource
		/// changes.
		/// </summary>
		public void LooseFocus(){
			this.ConcedeFocus();
		}

		private void TextBox_KeyDown(object sender, System.Windows.Forms.KeyEventArgs args)
		{
			valueChanged = true;
		}

		/*
		 * Delegates that control data Editing
		 */
		public delegate bool VerifyEdit(System.Data.DataRow row, string colMappingName);
		/// <summary>
		/// newValue is the raw editor text. For a decimal column it has already been stripped by
		/// GridViewTextBoxColumn.Commit.
		/// </summary>
		public delegate bool VerifyEditCommit(DataRow row, string colMappingName, string newValue);
	}

	public class GridViewTextBoxColumn : GridViewColumn
	{
		public GridViewTextBoxColumn()
		{
		}

		protected override void Edit(CurrencyManager source, int rowNum,
			Rectangle bounds, bool readOnly, string instantText,
			bool cellIsVisible)
		{
			base.Edit (source, rowNum, bounds, readOnly, instantText, cellIsVisible);
			// Collapses the selection so that no text is left highlighted, but only when the
			// editor was actually opened.
			if(CanEdit(source, rowNum))
				TextBox.SelectionLength = 0;
		}

		// if column contains some value type (double, currency) parse it correctly after edit
		protected override bool Commit(CurrencyManager source, int rowNum)
		{
			// Cleans the text before the base commit, so the verifier sees the cleaned value. For
			// a decimal cell, "$1,234.50" becomes "1234.50". For a decimal or double cell, an
			// empty text becomes "0".
			object behindValue = GetColumnValueAtRow(source, rowNum);
			if(behindValue is decimal)
				TextBox.Text = TextBox.Text.Replace("$","").Replace(",","");
			if(behindValue is decimal || behindValue is double)
				if(TextBox.Text == "")
					TextBox.Text = "0";
			return base.Commit (source, rowNum);
		}
	}

	public class GridViewImageColumn : GridViewTextBoxColumn
	{
		private Image image;
		private IList imageList;
		private string imageIndexDataMember;

		[
		DefaultValue((string)null) ,
		Description("Column picture"),
		Category("X-Properties")
		]

		public Image Image{
			get{return image;}
			set{image = value;}
		}
		[
		DefaultValue((string)null),
		Category("X-Properties")
		]
		public IList ImageList{
			get{return imageList;}
			set{imageList = value;}
		}

		[
		DefaultValue((string)null),
		Category("X-Properties")
		]
		public string ImageIndexDataMember{
			get{return imageIndexDataMember;}
			set{imageIndexDataMember = value;}
		}


		public GridViewImageColumn()
		{
			// Read-only by default, so CanEdit refuses and no editor opens unless ReadOnly is
			// cleared.
			ReadOnly = true;
		}
		
		private Image GetCellImage(CurrencyManager source, int rowNum){
			Image img = null;
			// A fixed Image takes precedence over ImageList.
			if(Image != null)
				img = Image;
			else if(ImageList != null && ImageIndexDataMember != null)
				try{
					int index = 0;
					DataRow dr= ((DataRowView)source.List[rowNum]).Row;
					// The cell value must be a boxed int. A missing column, a DBNull or an
					// out-of-range index makes the method return null, and the cell then shows
					// plain text.
					index = (int) dr[ImageIndexDataMember];
					img = (Image) ImageList[index];
				}catch{}
				
			return img;
		}
		protected override void Edit(CurrencyManager source, int rowNum,
			Rectangle bounds, bool readOnly, string instantText,
			bool cellIsVisible)
		{
			Image img = GetCellImage(source, rowNum);
			if(img != null)
				bounds = new Rectangle(bounds.X + img.Width, bounds.Y, bounds.Width - img.Width, bounds.Height);
			base.Edit (source, rowNum, bounds, readOnly, instantText, cellIsVisible);
		}
		protected override void Paint(Graphics g, Rectangle bounds,
			CurrencyManager source, int rowNum,
			Brush backBrush, Brush foreBrush,
			bool alignToRight)
		{
			Image img = GetCellImage(source, rowNum);
			if(img != null){
				// Fills the whole cell, draws the image at its natural size in the top-left
				// corner, and then paints the text in the remaining space.
				g.FillRectangle(backBrush,bounds.X, bounds.Y, bounds.Width, bounds.Height);
				g.DrawImage(img,bounds.X, bounds.Y, img.Width, img.Height);
				bounds = new Rectangle(bounds.X + img.Width, bounds.Y, bounds.Width - img.Width, bounds.Height);
			}
			base.Paint (g, bounds, source, rowNum, backBrush, foreBrush, alignToRight);
		}
	}

	public class GridViewComboBoxColumn : GridViewColumn
	{
		private ComboBox comboBox;
		/// <summary>
		/// Stored by Edit and used by Commit to write the selected value back.
		/// </summary>
		private CurrencyManager curSource;

		[
		DefaultValue((string)null) ,
		Category("X-Properties")
		]
		public ComboBox ComboBox{
			get{return comboBox;}
			set{
				comboBox = value;
				if(comboBox != null)
					comboBox.Visible = false; // to prevent combo box from showing at top left corner of datagrid
			}
		}
		

		public GridViewComboBoxColumn()
		{
			ComboBox = null;
		}

		protected override bool Commit(CurrencyManager source, int rowNum)
		{
			// The base commit runs first, so the text-box path and its verifier are applied before
			// the combo value is considered.
			base.Commit (source, rowNum);
			// The combo value is used only while the combo box is shown, meaning during an active
			// edit. For DataRowView items it is read from ValueMember; otherwise it is the item's
			// ToString.
			if(ComboBox != null && ComboBox.SelectedIndex > -1 && ComboBox.Visible){
				string newVal;
				if(ComboBox.SelectedItem is DataRowView)
					newVal = ((DataRowView)ComboBox.SelectedItem).Row[ComboBox.ValueMember].ToString();
				else
					newVal = ComboBox.SelectedItem.ToString();
				if(GetColumnValueAtRow(source, rowNum).ToString() != newVal)
					SetColumnValueAtRow(curSource,rowNum,newVal);
			}
			if(ComboBox != null)
				ComboBox.Hide();
			this.ConcedeFocus();
			return true;
		}
		
		protected override void Edit(CurrencyManager source, int rowNum,
			Rectangle bounds, bool readOnly, string instantText,
			bool cellIsVisible)
		{
			base.Edit(source, rowNum, bounds, readOnly, instantText, cellIsVisible);
			// The base editor opens first. The combo box is placed only when CanEdit allows it and
			// a ComboBox is set.
			if(!CanEdit(source, rowNum) || ComboBox == null)
				return;
			// The combo box is added to the grid's controls only once and is reused for later
			// edits.
			if(!this.DataGridTableStyle.DataGrid.Controls.Contains(ComboBox))
				this.DataGridTableStyle.DataGrid.Controls.Add(ComboBox);
			ComboBox.Left = bounds.Left;
			ComboBox.Top = bounds.Top;
			ComboBox.Width = bounds.Width;
			ComboBox.Height = bounds.Height;
			ComboBox.BringToFront();
			ComboBox.Show();
			// The matching item is selected before focus moves to the combo box.
			selectComboBoxItem(GetColumnValueAtRow(source,rowNum));
			ComboBox.Focus();
			curSource = source;
			
		}
		/// <summary>
		/// Compares string forms and stops at the first match. For example, a cell value of 3
		/// matches an item whose ValueMember reads "3". If nothing matches, the previous selection
		/// is left unchanged.
		/// </summary>
		internal void selectComboBoxItem(object value){
			for(int i=0; i<ComboBox.Items.Count; i++){
				string str;
				if(ComboBox.Items[i] is DataRowView)
					str = ((DataRowView)ComboBox.Items[i]).Row[ComboBox.ValueMember].ToString();
				else
					str = ComboBox.Items[i].ToString();
				
				if(str == value.ToString()){
					ComboBox.SelectedIndex = i;
					break;
				}
			}
		}
	}
}
