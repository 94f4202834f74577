/*
 * Disables parallel runs because DataDirectory is process-wide state that every test sets. A test
 * shows the form through Start or directly, drives its controls, and checks captions, control text
 * and table rows. Answering handles the modal message boxes that would otherwise block the test.
 * Sql works on the same file outside the form to seed rows, delete them and read them back.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Mono.Data.Sqlite;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Bag.Tests
{
    // Each test runs frm_edit as the program does, with the real DAL, on a database of its own
    // that it makes from the shipped schema.
    public class frm_editTests : IDisposable
    {
        /// <summary>
        /// xUnit makes a new instance for each test, so each test gets its own random folder.
        /// </summary>
        private readonly string folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        /// <summary>
        /// The form is built before the constructor sets DataDirectory; the missing-database test
        /// expects its error box from Show, so the database is read when the form is shown.
        /// </summary>
        private readonly frm_edit form = new frm_edit();

        public frm_editTests()
        {
            Directory.CreateDirectory(this.folder);
            // DAL's connection string uses |DataDirectory|, so this points every connection the
            // form makes at this test's folder.
            AppDomain.CurrentDomain.SetData("DataDirectory", this.folder);
        }

        public void Dispose()
        {
            this.form.Dispose();
            Directory.Delete(this.folder, true);
        }

        /// <summary>
        /// Runs raw SQL on the test database, binding the values to the ? marks in order, and
        /// returns any result rows; statements that return no rows give an empty table.
        /// </summary>
        private DataTable Sql(string sql, params object[] values)
        {
            using (SqliteConnection connection = new SqliteConnection("Data Source=" + Path.Combine(this.folder, "Bag.mdb")))
            using (SqliteCommand command = new SqliteCommand(sql, connection))
            {
                foreach (object value in values)
                {
                    command.Parameters.AddWithValue(null, value);
                }
                DataTable table = new DataTable();
                new SqliteDataAdapter(command).Fill(table);
                return table;
            }
        }

        private string Rows()
        {
            // Flattens the table ordered by model, for example "Model A,1,2,3,4,5;Model
            // B,10,20,30,40,50", so one string compares every column of every row.
            return string.Join(";", this.Sql("SELECT * FROM [bags] ORDER BY model").Rows.Cast<DataRow>().Select(row => string.Join(",", row.ItemArray)));
        }

        // Shows the form on a database holding Model A and Model B.
        private void Start()
        {
            // The schema runs before any insert; schema.sql is read from the working directory.
            this.Sql(File.ReadAllText("schema.sql"));
            // The values fill the ? marks in order, so Model A gets prices 1 to 5 and Model B gets
            // 10 to 50.
            this.Sql("INSERT INTO [bags] VALUES (?, 1, 2, 3, 4, 5), (?, 10, 20, 30, 40, 50)", "Model A", "Model B");
            this.form.Show();
        }

        private T Find<T>(string name) where T : Control
        {
            // Only the form's direct controls are searched, and Single throws if the name is
            // missing or repeated.
            return (T)this.form.Controls.Find(name, false).Single();
        }

        // Runs the action, answers each message box that opens meanwhile with the button named
        // answer, and returns the message boxes' captions.
        private static List<string> Answering(string answer, Action action)
        {
            List<string> captions = new List<string>();
            // A Windows Forms timer ticks on the UI thread while a modal box pumps messages, so it
            // can click the box while the action is still blocked inside it.
            Timer timer = new Timer { Interval = 50 };
            timer.Tick += delegate
            {
                // Any open form other than the editor counts as a message box; ToList copies the
                // list first because clicking closes the box and changes OpenForms.
                foreach (Form box in Application.OpenForms.Cast<Form>().Where(open => !(open is frm_edit)).ToList())
                {
                    // Buttons match by their text, such as "OK" or "Yes"; if no button matches,
                    // the box stays open and the action never returns.
                    foreach (Button button in box.Controls.OfType<Button>().Where(button => button.Text == answer))
                    {
                        captions.Add(box.Text);
                        button.PerformClick();
                    }
                }
            };
            timer.Start();
            action();
            timer.Dispose();
            return captions;
        }

        [Fact]
        public void Start_ListsEveryModel()
        {
            // Starting up must show no message box at all.
            Assert.Empty(Answering("OK", this.Start));
            Assert.Equal(new object[] { "Model A", "Model B" }, this.Find<ListBox>("lstModels").Items.Cast<object>());
        }

        [Fact]
        public void Start_WithoutDatabase_ShowsProblemAndEmptyList()
        {
            // No schema has been run, so there is no Bag.mdb; showing the form must raise one box
            // with this caption and leave the list empty.
            Assert.Equal(new[] { "خطا" }, Answering("OK", this.form.Show));
            Assert.Empty(this.Find<ListBox>("lstModels").Items);
        }

        [Fact]
        public void SelectingModel_ShowsItsNameAndPrices()
        {
            this.Start();
            // Setting SelectedIndex raises the same selection handling as a click.
            this.Find<ListBox>("lstModels").SelectedIndex = 1;
            Assert.Equal("Model B", this.Find<Label>("lblName").Text);
            Assert.Equal(new[] { "10", "20", "30", "40", "50" }, new[] { "txtP1", "txtP2", "txtP3", "txtP4", "txtP5" }.Select(name => this.Find<TextBox>(name).Text));
        }

        [Fact]
        public void Edit_WritesSelectedModelsPrices()
        {
            this.Start();
            this.Find<ListBox>("lstModels").SelectedIndex = 0;
            this.Find<TextBox>("txtP1").Text = "100";
            this.Find<TextBox>("txtP5").Text = "500";
            // Only P1 and P5 change, so the expected row "Model A,100,2,3,4,500" shows the other
            // boxes keep the prices loaded on selection.
            Assert.Equal(new[] { "موفقيت" }, Answering("OK", this.Find<Button>("btnEdit").PerformClick));
            Assert.Equal("Model A,100,2,3,4,500;Model B,10,20,30,40,50", this.Rows());
        }

        [Fact]
        public void Edit_WithNothingSelected_WritesNothing()
        {
            this.Start();
            this.Find<TextBox>("txtP1").Text = "100";
            Assert.Equal(new[] { "خطا" }, Answering("OK", this.Find<Button>("btnEdit").PerformClick));
            Assert.Equal("Model A,1,2,3,4,5;Model B,10,20,30,40,50", this.Rows());

            // With no models in the list the button does nothing at all.
            this.Sql("DELETE FROM [bags]");
            // Reloads the now empty table into the list, leaving nothing to select.
            this.form.RefreshList();
            Assert.Empty(Answering("OK", this.Find<Button>("btnEdit").PerformClick));
        }

        [Fact]
        public void DeleteAnsweredYes_RemovesModelAndReloadsList()
        {
            this.Start();
            // The underscore is part of the name, not a wildcard that also matches Model A.
            this.Sql("INSERT INTO [bags] VALUES ('Model_A', 7, 7, 7, 7, 7)");
            this.form.RefreshList();
            // Index 2 is the row inserted last, Model_A, so deleting it must leave both other
            // models.
            this.Find<ListBox>("lstModels").SelectedIndex = 2;
            Assert.Equal(new[] { "تاييد حذف" }, Answering("Yes", this.Find<Button>("btnDelete").PerformClick));
            Assert.Equal("Model A,1,2,3,4,5;Model B,10,20,30,40,50", this.Rows());
            Assert.Equal(new object[] { "Model A", "Model B" }, this.Find<ListBox>("lstModels").Items.Cast<object>());
            // Reloading after the delete clears the price boxes.
            Assert.Equal("", this.Find<TextBox>("txtP1").Text);
        }

        [Fact]
        public void DeleteAnsweredNo_ChangesNothing()
        {
            this.Start();
            this.Find<ListBox>("lstModels").SelectedIndex = 0;
            Assert.Equal(new[] { "تاييد حذف" }, Answering("No", this.Find<Button>("btnDelete").PerformClick));
            Assert.Equal("Model A,1,2,3,4,5;Model B,10,20,30,40,50", this.Rows());
            Assert.Equal("1", this.Find<TextBox>("txtP1").Text);
        }

        [Fact]
        public void PriceBoxes_TakeDigitsOnly()
        {
            this.Start();
            // OnKeyPress is protected, so it is called through reflection, which runs the KeyPress
            // handlers without a keyboard.
            MethodInfo onKeyPress = typeof(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic | BindingFlags.Instance);
            foreach (string name in new[] { "txtP1", "txtP2", "txtP3", "txtP4", "txtP5" })
            {
                // A digit, a letter and a backspace; only the letter must be marked handled, so
                // digits and backspace reach the box.
                foreach (char key in "7a\b")
                {
                    KeyPressEventArgs press = new KeyPressEventArgs(key);
                    onKeyPress.Invoke(this.Find<TextBox>(name), new object[] { press });
                    Assert.Equal(key == 'a', press.Handled);
                }
            }
        }
    }
}
