/*
 * Unit tests check NewClass's multiplication, its name joining, and its loading of an Authors
 * table from a database server.
 */
namespace Caldemex.Day14
{
	public class NewClassTests
	{
		[Fact]
		public void doMathMultipliesTwoOrThreeAndWrapsOnOverflow ()
		{
			NewClass calc = new NewClass ();
			Assert.Equal (6, calc.doMath (2, 3));
			Assert.Equal (24, calc.doMath (2, 3, 4));
			// 50000 times 50000 is 2,500,000,000, which exceeds the int range; subtracting
			// 4,294,967,296 gives -1,794,967,296.
			Assert.Equal (-1794967296, calc.doMath (50000, 50000));
		}

		[Fact]
		public void FullNameJoinsNamesAndKeepsSpaceForUnsetFirstName ()
		{
			NewClass person = new NewClass ();
			person.lastName = "Rowe";
			Assert.Equal (" Rowe", person.FullName);
			person.firstName = "Ada";
			Assert.Equal ("Ada Rowe", person.FullName);
		}

		[Fact]
		public void getCustomersFillsAuthorsFromServer ()
		{
			// This test only passes when that server answers and its Authors table holds two rows.
			System.Data.DataTable authors = new NewClass ().getCustomers ("Data Source=127.0.0.1,14330;User ID=any;Password=any").Tables["Authors"];
			Assert.Equal (2, authors.Rows.Count);
			Assert.Equal ("Rowe", authors.Rows[0]["au_lname"]);
		}
	}
}
