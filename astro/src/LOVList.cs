/*
 * Holds one row of up to eight text values named col1 to col8. Only the first value must be given;
 * each of the other seven defaults to an empty string when left out, so a caller can build a one-
 * or two-column row without padding the call.
 */
namespace astro;

public class LOVList
{
	#region Setters and Getters
	private string _col1;
	public string col1
	{
		get { return _col1; }
		set { _col1 = value; }
	}
	private string _col2;
	public string col2
	{
		get { return _col2; }
		set { _col2 = value; }
	}
	private string _col3;
	public string col3
	{
		get { return _col3; }
		set { _col3 = value; }
	}
	private string _col4;
	public string col4
	{
		get { return _col4; }
		set { _col4 = value; }
	}
	private string _col5;
	public string col5
	{
		get { return _col5; }
		set { _col5 = value; }
	}
	private string _col6;
	public string col6
	{
		get { return _col6; }
		set { _col6 = value; }
	}
	private string _col7;
	public string col7
	{
		get { return _col7; }
		set { _col7 = value; }
	}
	private string _col8;
	public string col8
	{
		get { return _col8; }
		set { _col8 = value; }
	}
	#endregion


	// Constructor
	public LOVList(string pCol1,
		string pCol2="",
		string pCol3="",
		string pCol4="",
		string pCol5="",
		string pCol6="",
		string pCol7="",
		string pCol8="")
	{
		// col1 has no default, so it is stored exactly as passed, null included.
		col1 = pCol1;
		col2 = pCol2;
		col3 = pCol3;
		col4 = pCol4;
		col5 = pCol5;
		col6 = pCol6;
		col7 = pCol7;
		col8 = pCol8;

	}

}
