/*
 * Lets the user pick a stored model, view its five price values and then save edited values or
 * delete the model. On load, RefreshList fills the list from the first column of the rows returned
 * by the command that DAL's ListBoxItems gives. Selecting an item runs five single-column queries
 * against [bags] on a connection from SetConnection and fills one box per query. Edit passes the
 * five box texts plus the selected name to DAL.Update. Delete asks for a Yes/No confirmation, then
 * calls DAL.Delete and reloads the list.
 */
using System;
using System.Data;
using System.Data.OleDb;
using System.Windows.Forms;

namespace Bag
{
    public partial class frm_edit : Form
    {
        /// <summary>
        /// One DAL instance, shared by every handler on the form; listing, updating and deleting
        /// all go through it.
        /// </summary>
        DAL dalobj = new DAL();

        public frm_edit()
        {
            this.InitializeComponent();
        }

        private void frm_edit_Load(object sender, EventArgs e)
        {
            // If loading fails, only a message is shown; the form stays open with an empty list.
            try
            {
                this.RefreshList();
            }
            catch
            {
                MessageBox.Show("مشكلي به وجود آمد", "خطا", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
        }

        private void btnEdit_Click(object sender, EventArgs e)
        {
            // With an empty list the click does nothing and shows no message.
            if (this.lstModels.Items.Count != 0)
            {
                try
                {
                    // If no model is selected, SelectedItem is null and this line throws. The
                    // first catch below turns that into the "select a model" message, and no update
                    // is sent. Any other failure gets the general error message.
                    this.dalobj.Update(this.txtP1.Text, this.txtP2.Text, this.txtP3.Text, this.txtP4.Text, this.txtP5.Text, this.lstModels.SelectedItem.ToString());
                    // Reached only if Update returns without throwing.
                    MessageBox.Show("تغييرات انجام شد", "موفقيت", MessageBoxButtons.OK, MessageBoxIcon.None);
                }
                catch (NullReferenceException)
                {
                    MessageBox.Show("مدلي را انتخاب كنيد", "خطا", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
                catch
                {
                    MessageBox.Show("مشكلي به وجود آمد، دوباره تلاش كنيد", "خطا", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
        }

        private void btnDelete_Click(object sender, EventArgs e)
        {
            // If nothing is selected, SelectedItem is null. The null access happens only after the
            // user answers Yes, and the general catch reports it with the retry message.
            if (this.lstModels.Items.Count != 0)
            {
                try
                {
                    DialogResult result = MessageBox.Show("آيا مطمئن هستيد؟", "تاييد حذف", MessageBoxButtons.YesNo, MessageBoxIcon.Question);
                    if (result == DialogResult.Yes)
                    {
                        this.dalobj.Delete(this.lstModels.SelectedItem.ToString());
                        // Reloading also clears the name label and the five boxes, so the deleted
                        // model's values are not left on screen.
                        this.RefreshList();
                    }
                }
                catch
                {
                    MessageBox.Show("مشكلي به وجود آمد، دوباره تلاش كنيد", "خطا", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                }
            }
        }

        public void RefreshList()
        {
            this.lblName.Text = "";
            this.txtP1.Clear();
            this.txtP2.Clear();
            this.txtP3.Clear();
            this.txtP4.Clear();
            this.txtP5.Clear();
            // Clearing Items also drops the current selection; the early return in
            // lstModels_SelectedIndexChanged handles a null selection.
            this.lstModels.Items.Clear();
            DataTable dataTable = new DataTable();
            // Fill opens and closes the command's connection itself when it is closed. Only column
            // 0 of each row is added, and its ToString is later used as the model name.
            new OleDbDataAdapter(this.dalobj.ListBoxItems()).Fill(dataTable);
            foreach (DataRow row in dataTable.Rows)
            {
                this.lstModels.Items.Add(row[0]);
            }
        }

        private void lstModels_SelectedIndexChanged(object sender, EventArgs e)
        {
            // When there is no selection, no query runs and the boxes keep whatever they hold.
            if (this.lstModels.SelectedItem == null)
            {
                return;
            }
            // The connection is opened once for all five queries, and the finally block closes it
            // whether they succeed or fail.
            OleDbConnection connection = this.dalobj.SetConnection();
            try
            {
                this.lblName.Text = this.lstModels.SelectedItem.ToString();
                OleDbCommand command1 = new OleDbCommand("SELECT P1 FROM [bags] WHERE model LIKE ?", connection);
                OleDbCommand command2 = new OleDbCommand("SELECT P2 FROM [bags] WHERE model LIKE ?", connection);
                OleDbCommand command3 = new OleDbCommand("SELECT P3 FROM [bags] WHERE model LIKE ?", connection);
                OleDbCommand command4 = new OleDbCommand("SELECT P4 FROM [bags] WHERE model LIKE ?", connection);
                OleDbCommand command5 = new OleDbCommand("SELECT P5 FROM [bags] WHERE model LIKE ?", connection);
                // OleDb binds ? placeholders by position, so the name "@Name" is not used for
                // matching; each command has exactly one parameter.
                command1.Parameters.AddWithValue("@Name", this.lstModels.SelectedItem.ToString());
                command2.Parameters.AddWithValue("@Name", this.lstModels.SelectedItem.ToString());
                command3.Parameters.AddWithValue("@Name", this.lstModels.SelectedItem.ToString());
                command4.Parameters.AddWithValue("@Name", this.lstModels.SelectedItem.ToString());
                command5.Parameters.AddWithValue("@Name", this.lstModels.SelectedItem.ToString());
                connection.Open();
                OleDbDataReader reader1 = command1.ExecuteReader();
                OleDbDataReader reader2 = command2.ExecuteReader();
                OleDbDataReader reader3 = command3.ExecuteReader();
                OleDbDataReader reader4 = command4.ExecuteReader();
                OleDbDataReader reader5 = command5.ExecuteReader();
                // Only the first matching row is read. When no row matches, the box is emptied
                // rather than left with the previous model's value.
                if (reader1.Read())
                {
                    this.txtP1.Text = reader1["P1"].ToString();
                }
                else
                {
                    this.txtP1.Text = "";
                }
                if (reader2.Read())
                {
                    this.txtP2.Text = reader2["P2"].ToString();
                }
                else
                {
                    this.txtP2.Text = "";
                }
                if (reader3.Read())
                {
                    this.txtP3.Text = reader3["P3"].ToString();
                }
                else
                {
                    this.txtP3.Text = "";
                }
                if (reader4.Read())
                {
                    this.txtP4.Text = reader4["P4"].ToString();
                }
                else
                {
                    this.txtP4.Text = "";
                }
                if (reader5.Read())
                {
                    this.txtP5.Text = reader5["P5"].ToString();
                }
                else
                {
                    this.txtP5.Text = "";
                }
            }
            catch
            {
                // A failure partway through can leave some boxes holding new values and others
                // holding old ones.
                MessageBox.Show("مشكلي به وجود آمد، دوباره تلاش كنيد", "خطا", MessageBoxButtons.OK, MessageBoxIcon.Hand);
            }
            finally
            {
                connection.Close();
            }
        }

        private void txtP1_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Any key whose character is not a digit is swallowed, except Backspace.
            // char.IsDigit also accepts non-Latin decimal digits, such as Persian ones, so those
            // can be typed into the box.
            if (!char.IsDigit(e.KeyChar) && e.KeyChar != '\b')
            {
                e.Handled = true;
            }
        }

        /// <summary>
        /// Same digit-and-Backspace filter as txtP1. The filter acts only on typed keys, so
        /// whatever text the box holds is passed to Update unchanged.
        /// </summary>
        private void txtP2_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!char.IsDigit(e.KeyChar) && e.KeyChar != '\b')
            {
                e.Handled = true;
            }
        }

        /// <summary>
        /// Same filter as txtP1.
        /// </summary>
        private void txtP3_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!char.IsDigit(e.KeyChar) && e.KeyChar != '\b')
            {
                e.Handled = true;
            }
        }

        /// <summary>
        /// Same filter as txtP1.
        /// </summary>
        private void txtP4_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!char.IsDigit(e.KeyChar) && e.KeyChar != '\b')
            {
                e.Handled = true;
            }
        }

        /// <summary>
        /// Same filter as txtP1.
        /// </summary>
        private void txtP5_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!char.IsDigit(e.KeyChar) && e.KeyChar != '\b')
            {
                e.Handled = true;
            }
        }
    }
}
