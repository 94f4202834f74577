/*
 * Reads and changes the bags table in Bag.mdb under the data directory. ListBoxItems returns a
 * model query whose connection is not yet open, so the caller opens and closes it. Update and
 * Delete pick a row by its model. Each makes its own connection and closes it even when the
 * command throws.
 */
using System.Data.OleDb;

namespace Bag
{
    public class DAL
    {
        public OleDbConnection SetConnection()
        {
            // Each call returns a new connection, and whoever receives it owns it and must close
            // it.
            return new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=|DataDirectory|\\Bag.mdb");
        }

        public OleDbCommand ListBoxItems()
        {
            return new OleDbCommand("SELECT model FROM [bags]", this.SetConnection());
        }

        public void Update(string p1, string p2, string p3, string p4, string p5, string model)
        {
            OleDbConnection connection = this.SetConnection();
            // OLE DB binds the ? marks by position, not by name, so the six parameters must be
            // added in this order; the model's "@Name" label is only a label.
            OleDbCommand command = new OleDbCommand("UPDATE [bags] SET P1 = ?, P2 = ?, P3 = ?, P4 = ?, P5 = ? WHERE model = ?", connection);
            command.Parameters.AddWithValue("@P1", p1);
            command.Parameters.AddWithValue("@P2", p2);
            command.Parameters.AddWithValue("@P3", p3);
            command.Parameters.AddWithValue("@P4", p4);
            command.Parameters.AddWithValue("@P5", p5);
            command.Parameters.AddWithValue("@Name", model);
            // Open comes before the try because a failed Open leaves nothing to close; if no row
            // has that model, no row changes and no error is raised.
            connection.Open();
            try
            {
                command.ExecuteNonQuery();
            }
            finally
            {
                connection.Close();
            }
        }

        public void Delete(string model)
        {
            OleDbConnection connection = this.SetConnection();
            OleDbCommand command = new OleDbCommand("DELETE FROM [bags] WHERE model = ?", connection);
            // The model is compared with = as a parameter, so an underscore in a name matches only
            // itself, never another model.
            command.Parameters.AddWithValue("@Name", model);
            connection.Open();
            try
            {
                command.ExecuteNonQuery();
            }
            finally
            {
                connection.Close();
            }
        }
    }
}
