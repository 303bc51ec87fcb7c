/*
 * Reads every row of the Authors table into a DataSet, multiplies two or three integers, and keeps
 * a first and last name that can be joined into one string.
 */
using System.Data.SqlClient;

namespace Caldemex
{
	public class EmptyType
	{
		public EmptyType()
		{
		}
	}
}

namespace Caldemex.Day14
{
	public class NewClass
	{

		private string m_Fname;
		private string m_Lname;

		public NewClass ()
		{

		}


		public System.Data.DataSet getCustomers (string ConnectionString)
		{
			System.Data.SqlClient.SqlConnection myConn = new System.Data.SqlClient.SqlConnection (ConnectionString);
			System.Data.SqlClient.SqlDataAdapter myData = new System.Data.SqlClient.SqlDataAdapter ("SELECT * from Authors", myConn);
			System.Data.DataSet retVal = new System.Data.DataSet ();
			// Fill opens the closed connection itself and closes it afterwards, so no Open call is
			// needed.
			myData.Fill (retVal, "Authors");

			return retVal;
		}


		public int doMath (int num1, int num2)
		{

			// In an unchecked context the product wraps silently, so 65536 * 65536 returns 0.
			return (num1 * num2) ;
		}

		public int doMath (int num1, int num2, int num3)
		{
			return (num1 * num2 * num3) ;
		}

		public string firstName {
			get { return m_Fname; }
			set { m_Fname = value; }
		}

		public string lastName {
			get { return m_Lname; }
			set { m_Lname = value; }
		}

		public string FullName {
			// A null name counts as empty text, so with only the first name "A" set this returns
			// "A " with a trailing space.
			get { return this.m_Fname + " " + m_Lname; }
		}



	}
}
