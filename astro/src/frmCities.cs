/*
 * Lets the user pick a location, either from the world city table or from three custom locations
 * stored in globalSettings, and leaves the choice in exitOK, latitude and longitude for the caller
 * to read after the form closes. Load first defines the city grid columns, then has the data
 * access layer fill RalroMex.ChartObjectsDataSets, and only then builds the country list from it.
 * A country click or Find fills the city grid with cityList rows, and OK reads the hidden numeric
 * columns of the selected row. The city array is walked from 0 through citiesNbr inclusive, so
 * citiesNbr is the last index and not a count.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvroRio;

namespace astro;

/// <summary>
/// Find city with longitude and latitude.
/// </summary>
[Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
public partial class frmCities : System.Windows.Forms.Form
{
    /// <summary>
    /// Label of the extra first row in the country grid; the country click handler compares against
    /// the same constant to choose the custom-location branch.
    /// </summary>
    private const string customLocations = "Custom locations";

    /// <summary>
    /// True only when OK closes the form while the city grid has rows; callers should check it
    /// before using latitude and longitude.
    /// </summary>
    public bool exitOK { get; set; }
    public double latitude { get; set; }
    public double longitude { get; set; }

    /// <summary>
    /// Used only to turn each custom location's degree, minute and second settings into decimal
    /// values.
    /// </summary>
    private readonly Calculatiions calc = new();
    private readonly BasDataGridUtils dataGrid = new();
    private readonly DataAccessLayer dal = new();

    public frmCities()
    {
        InitializeComponent();
    }

    private void frmCities_Load(System.Object sender, System.EventArgs e)
    {
        try
        {
            // Every exit path, including the catch, resets the cursor with 1, so an error while
            // loading does not leave the cursor changed.
            FieldValidation.UtlChangeCursor(0);
            dataGrid.initReadOnlyDataViewGrid(dgvCities, true);

            // Columns are defined once here and bound by DataPropertyName to cityList member
            // names, so every later list assigned to DataSource fills them; the two hidden numeric
            // columns are what btnOK_Click reads, and the Str columns are for display only.
            int colIdx = dgvCities.Columns.Add("city", "City");
            dgvCities.Columns[colIdx].DataPropertyName = "city";
            dgvCities.Columns[colIdx].Width = 170;
            colIdx = dgvCities.Columns.Add("latitudeStr", "Latitude");
            dgvCities.Columns[colIdx].DataPropertyName = "latitudeStr";
            dgvCities.Columns[colIdx].Width = 110;
            colIdx = dgvCities.Columns.Add("longitudeStr", "Longitude");
            dgvCities.Columns[colIdx].DataPropertyName = "longitudeStr";
            dgvCities.Columns[colIdx].Width = 110;
            colIdx = dgvCities.Columns.Add("latitude", "Latitude");
            dgvCities.Columns[colIdx].DataPropertyName = "latitude";
            dgvCities.Columns[colIdx].Visible = false;
            colIdx = dgvCities.Columns.Add("longitude", "Longitude");
            dgvCities.Columns[colIdx].DataPropertyName = "longitude";
            dgvCities.Columns[colIdx].Visible = false;

            // Must come before DisplayDistinctCountryList, which reads the city array this call
            // fills.
            dal.getAllWorldCities();
            DisplayDistinctCountryList();

            FieldValidation.UtlChangeCursor(1);
        }
        catch (Exception ex)
        {
            FieldValidation.UtlChangeCursor(1);
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    /// <summary>
    /// Create list of distinct countries.
    /// </summary>
    private void DisplayDistinctCountryList()
    {
        try
        {
            List<string> countryList = [];
            List<cityList> distinctCountries = [];
            for (int j = 0; j <= RalroMex.ChartObjectsDataSets.citiesNbr; j++)
            {
                countryList.Add(RalroMex.ChartObjectsDataSets.cities[j].country);
            }

            // Distinct keeps each country's first appearance in the city data and no sort is
            // applied.
            List<string> sortedDist = countryList.Distinct().ToList();
            // The custom row is added first so it heads the list; null or empty country names are
            // dropped, e.g. France, "", France, Peru gives Custom locations, France, Peru.
            distinctCountries.Add(new cityList(customLocations, "", 0, 0));
            foreach (string country in sortedDist)
            {
                if ((country ?? "").Length > 0)
                {
                    distinctCountries.Add(new cityList(country, "", 0, 0));
                }
            }

            dataGrid.initReadOnlyDataViewGrid(dgvCountries, true);
            // The old binding is cleared before the column is added, and the new list is bound
            // last so its rows map onto that column.
            dgvCountries.DataSource = null;
            int colIdx = dgvCountries.Columns.Add("country", "Country");
            dgvCountries.Columns[colIdx].DataPropertyName = "country";
            dgvCountries.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells);
            dgvCountries.Columns["country"].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            dgvCountries.Focus();
            dgvCountries.DataSource = distinctCountries;
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    private void dgvCountries_CellClick(object sender, System.Windows.Forms.DataGridViewCellEventArgs e)
    {
        try
        {
            // RowIndex -1 means the header row was clicked.
            if (e.RowIndex == -1) return;
            string country = Convert.ToString(dgvCountries.Rows[e.RowIndex].Cells["country"].Value);

            List<cityList> distinctCities = [];
            // The custom branch always yields three rows, in settings order 1, 2, 3, each with its
            // country set to customLocations, and they are not sorted.
            if ((country ?? "") == customLocations)
            {
                // custom locations
                double longit = calc.HmsToDecimal(globalSettings.customLocation1LongDeg,
                                                  globalSettings.customLocation1LongMins,
                                                  globalSettings.customLocation1LongSecs);
                double lat = calc.HmsToDecimal(globalSettings.customLocation1LatDeg,
                                               globalSettings.customLocation1LatMins,
                                               globalSettings.customLocation1LatSecs);
                // cityList takes longitude before latitude, the same order the data-file branch
                // uses.
                distinctCities.Add(new cityList(customLocations, globalSettings.customLocation1Name, longit, lat));

                longit = calc.HmsToDecimal(globalSettings.customLocation2LongDeg,
                                           globalSettings.customLocation2LongMins,
                                           globalSettings.customLocation2LongSecs);
                lat = calc.HmsToDecimal(globalSettings.customLocation2LatDeg,
                                        globalSettings.customLocation2LatMins,
                                        globalSettings.customLocation2LatSecs);
                distinctCities.Add(new cityList(customLocations, globalSettings.customLocation2Name, longit, lat));

                longit = calc.HmsToDecimal(globalSettings.customLocation3LongDeg,
                                           globalSettings.customLocation3LongMins,
                                           globalSettings.customLocation3LongSecs);
                lat = calc.HmsToDecimal(globalSettings.customLocation3LatDeg,
                                        globalSettings.customLocation3LatMins,
                                        globalSettings.customLocation3LatSecs);
                distinctCities.Add(new cityList(customLocations, globalSettings.customLocation3Name, longit, lat));
            }
            else
            {
                // big cities from data file
                for (int j = 0; j <= RalroMex.ChartObjectsDataSets.citiesNbr; j++)
                {
                    // Exact, case-sensitive match on the country name taken from the clicked row.
                    if ((RalroMex.ChartObjectsDataSets.cities[j].country ?? "") == (country ?? ""))
                    {
                        distinctCities.Add(new cityList(RalroMex.ChartObjectsDataSets.cities[j].country,
                                                         RalroMex.ChartObjectsDataSets.cities[j].city,
                                                         Convert.ToDouble(RalroMex.ChartObjectsDataSets.cities[j].longitude),
                                                         Convert.ToDouble(RalroMex.ChartObjectsDataSets.cities[j].latitude)));
                    }
                }

                // sort cities
                distinctCities.Sort(delegate (cityList x, cityList y) {
                    // Rows are ordered by city name using string.CompareTo, which follows the
                    // current culture.
                    return x.city.CompareTo(y.city);
                });
            }

            // Clearing DataSource before binding the new list replaces the grid's rows completely.
            dgvCities.DataSource = null;
            dgvCities.Focus();
            dgvCities.DataSource = distinctCities;
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    private void btnOK_Click(object sender, System.EventArgs e)
    {
        try
        {
            // An empty grid still closes the form, but with exitOK false.
            if (dgvCities.Rows.Count > 0)
            {
                // The row of the first entry in SelectedCells is used as the chosen city.
                int rowNo = dgvCities.SelectedCells[0].RowIndex;
                DataGridViewRow row = dgvCities.Rows[rowNo];
                
                // Values come from the hidden numeric columns, not the formatted Str columns.
                latitude = Convert.ToDouble(row.Cells["latitude"].Value);
                longitude = Convert.ToDouble(row.Cells["longitude"].Value);
                exitOK = true;
            }
            else
            {
                exitOK = false;
            }
            Close();
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    private void btnCancel_Click(object sender, System.EventArgs e)
    {
        try
        {
            exitOK = false;
            // Zeroing the coordinates keeps values from an earlier OK from being read after a
            // cancel.
            latitude = 0.0;
            longitude = 0.0;
            Close();
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    private void btnCustomLocation_Click(object sender, System.EventArgs e)
    {
        try
        {
            // The city grid is not refreshed when this dialog closes; custom locations are
            // recomputed from globalSettings the next time the Custom locations row is clicked.
            using (frmCitiesCustomLocation frm = new())
            {
                frm.ShowDialog();
            }
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }

    private void btnFind_Click(object sender, System.EventArgs e)
    {
        try
        {
            if (txtFindCity.Text.Length == 0)
            {
                AwbMsg.MsgOK("Enter a (partial) city name to match", "");
                return;
            }

            List<cityList> cityMatch = [];
            // Both the pattern and each city name are uppercased, so the Binary Like comparison
            // ignores case; for example, "par" becomes "*PAR*" and matches PARIS and SPARTA.
            // Characters such as ?, # and [ typed by the user keep their Like pattern meaning.
            string city = "*" + txtFindCity.Text.ToUpper() + "*";
            for (int j = 0; j <= RalroMex.ChartObjectsDataSets.citiesNbr; j++)
            {
                // A null city name is compared as an empty string.
                if ((RalroMex.ChartObjectsDataSets.cities[j].city ?? "").ToUpper() is string cityVal && Microsoft.VisualBasic.CompilerServices.LikeOperator.LikeString(cityVal, city, Microsoft.VisualBasic.CompareMethod.Binary))
                {
                    cityMatch.Add(new cityList(RalroMex.ChartObjectsDataSets.cities[j].country,
                                                RalroMex.ChartObjectsDataSets.cities[j].city,
                                                Convert.ToDouble(RalroMex.ChartObjectsDataSets.cities[j].longitude),
                                                Convert.ToDouble(RalroMex.ChartObjectsDataSets.cities[j].latitude)));
                }
            }

            // sort
            cityMatch.Sort(delegate (cityList x, cityList y) {
                // Matches can come from any country and are ordered by city name alone.
                return x.city.CompareTo(y.city);
            });

            // The results replace whatever a country click last showed in the city grid.
            dgvCities.DataSource = null;
            dgvCities.Focus();
            dgvCities.DataSource = cityMatch;
        }
        catch (Exception ex)
        {
            AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
        }
    }
}
