/*
 * Loads star chart catalogs from XML and text files, either into static arrays on
 * ChartObjectsDataSets for plotting or into sorted, filtered lists for grids. Most chart loaders
 * return early once their Loaded flag is set. They fill an array from index 1, convert sexagesimal
 * RA and Dec through one shared Calculatiions instance, then store a count and set the flag. List
 * methods read a file into a DataTable through getAllXMLDataAsDataTable, sort it with the int or
 * float helpers, filter it through a DataView expression and map each row to an item. Failures go
 * to AwbMsg.MsgFatal; a chart loader that fails leaves its flag unset.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Xml;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading.Tasks;
using RalroMex;
using EvroRio;
using RenroNex;
using System.Globalization;

namespace astro
{
	/// <summary>
	/// Every instance shares the same loaded data, because the loaders write into static members of
	/// ChartObjectsDataSets and objectImages. The instance itself only carries file paths and the
	/// converter, so creating several instances does not duplicate any catalog.
	/// </summary>
	public class DataAccessLayer
	{
		/// <summary>
		/// Supplies HmsToDecimal, which turns hours or degrees, minutes and seconds into one
		/// decimal value, and GetFractionalAsSeconds for files that store decimal minutes. The
		/// loaders pass the degree value as read and apply the minus sign themselves afterwards
		/// from the DecSign field.
		/// </summary>
		private readonly Calculatiions calc = new Calculatiions();

		/// <summary>
		/// These DAL paths are relative, so .NET resolves them against the process's current
		/// directory. The shipped catalog files must be found under a DAL folder there, or every
		/// load that uses them fails and reports through MsgFatal.
		/// </summary>
		private readonly string BrightestStarsXMLFile = "DAL/brightestStars.xml";
		private readonly string starsXMLFile = "DAL/starsmag9.xml";
		private readonly string constellationBoundariesXMLFile = "DAL/constellation_boundaries.xml";
		private readonly string constellationShapesXMLFile = "DAL/constellation_shapes.xml";
		private readonly string constellationsXMLFile = "DAL/constellations.xml";
		private readonly string DeepSkyObjectTypesXMLFile = "DAL/DeepSkyObjectTypes.xml";
		private readonly string GCVS51XMLFile = "DAL/gcvs51.xml";
		private readonly string variableStarsBestXMLFile = "DAL/varStarBest.xml";
		private readonly string WDSXMLFile = "DAL/WDS.xml";
		private readonly string doubleStarsBestXMLFile = "DAL/doubleStarsBest.xml";
		private readonly string G2VStarsXMLFile = "DAL/G2Vstars.xml";
		private readonly string worldCitiesXMLFile = "DAL/worldcities.xml";		
		private readonly string HerschelXMLFile = "DAL/herschel400.xml";

		/// <summary>
		/// getXMLFileRAandDecValues decides how to compute RA and Dec by comparing the path it
		/// receives with these path fields as strings. A list method therefore has to pass the very
		/// same field to getAllXMLDataAsDataTable for the decimal ra and dec columns to be filled.
		/// </summary>
		private const string MessierXMLFile = @"DAL/messier.xml";
		private const string CaldwellXMLFile = @"DAL/caldwell.xml";
		private const string NGC2021XMLFile = @"DAL/NGC2021.xml";
		private const string NGC2021TypesXMLFile = @"DAL/NGC2021types.xml";
		/// <summary>
		/// Static because the static GetXMLDSOImages reads it without an instance.
		/// </summary>
		private static readonly string objectImagesXMLFile = "DAL/objectimages.xml";		
		/// <summary>
		/// A pipe-separated text file: getAllHyperLedaPGCasChartData skips its first line and
		/// expects exactly 19 fields on every other line.
		/// </summary>
		private readonly string HyperLedaDataFile =  "DAL/HyperLedaPGC.dat";
		/// <summary>
		/// Each Milky Way file holds two lines, the first for the top half and the second for the
		/// bottom half of the band. Each line is a '|'-separated list of 'ra,dec' pairs, read by
		/// getAllMilkyWayData.
		/// </summary>
		private readonly string milkyWayInnerRegion = "DAL/milkyWayInnerRegion.dat";
		private readonly string milkyWayOuterRegion = "DAL/milkyWayOuterRegion.dat";
		private const string BrightQuasarsXMLFile = "DAL/brightQuasars.xml";

		/// <summary>
		/// Element names used by the quasar, double star and WDS loaders. Most other loaders spell
		/// the same names as string literals, so renaming an element in a file means changing both
		/// places.
		/// </summary>
		public const string XMLTagNbr = "nbr";
		public const string XMLTagName = "name";
		public const string XMLTagType = "type";
		public const string XMLTagConstCode = "ConstCode";
		public const string XMLTagRAHrs = "RAhrs";
		public const string XMLTagRAMins = "RAmins";
		public const string XMLTagRASecs = "RAsecs";
		public const string XMLTagDecSign = "DecSign";
		public const string XMLTagDecDegs = "DecDegs";
		public const string XMLTagDecMins = "DecMins";
		public const string XMLTagDecSecs = "DecSecs";
		public const string XMLTagRA = "ra";
		public const string XMLTagDec = "dec";
		public const string XMLTagRAstr = "raStr";
		public const string XMLTagDecStr = "decStr";
		public const string XMLTagMagV = "magV";
		public const string XMLTagMagAbs = "magAbs";
		public const string XMLTagSize = "size";
		public const string XMLTagDist = "dist";
		public const string XMLTagNotes = "notes";
		public const string XMLTagNGCorIC = "ngcoric";
		public const string XMLTagStarLetter = "letter";
		public const string XMLTagSpectralType = "spectralType";
		public const string XMLTagRedshift = "redshift";
		public const string XMLTagHipparcosNbr = "hip";
		public const string XMLTagMsrNbr = "MsrNbr";
		public const string XMLTagCaldwellNbr = "CaldwellNbr";
		public const string XMLTagSkyscanAlignYN = "skyscanAlignYN";
		public const string XMLTagNGCIC = "NGC_IC";
		public const string XMLTagNGCNbr = "NGC";
		public const string XMLTagImagingNotes = "ImagingNotes";
		public const string XMLTagObservationNotes = "ObservationNotes";
		public const string XMLTagMag1 = "mag1";
		public const string XMLTagMag2 = "mag2";
		public const string XMLTagSeperation = "separation";
		public const string XMLTagSAOnbr = "saoNbr";
		public const string XMLTagVarStarLetter = "varStarletter";
		/// <summary>
		/// Sort direction words appended after a column name to build DataView sort expressions
		/// such as "magV ASC".
		/// </summary>
		public const string ASCsort = "ASC";
		public const string DESCsort = "DESC";

		/// <summary>
		/// Comet elements live in the user's roaming application data folder rather than under DAL,
		/// and getAllCometsAsList reads this file as fixed-width text. The folder and file name are
		/// joined with backslashes.
		/// </summary>
		public readonly string cometFilename = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) +
			"\\AWBStarCharts\\CometEls.txt";

		/// <summary>
		/// The user's own objects file, also under application data, is both read
		/// (getAllObservationList, getMyObjectsAsDataSet) and rewritten (writeMyObjectsDStoXML), so
		/// its rows can change while the program runs.
		/// </summary>
		private readonly string MyObjectsXMLFile = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) +
			"\\AWBStarCharts\\MyObjects.xml";

		/// <summary>
		/// Meteor shower radiants are user-editable too. writeMeteorShowerDStoXML rewrites this
		/// file, and getAllMeteorShowerRadiantsAsChartData(true) reloads the chart array from it.
		/// </summary>
		private readonly string meteorShowerXMLFile = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) +
			"\\AWBStarCharts\\meteorShowers.xml";

		/// <summary>
		/// The NGC finest list sits under application data because writeNGCFinestDStoXML writes
		/// edits back to it. getAllNGCFinestAsChartData(true) picks those edits up.
		/// </summary>
		private readonly string NGCFinestXMLFile = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) +
			"\\AWBStarCharts\\NGC_finest.xml";

		/// <summary>
		/// Keeps every 'row' element of the image index in objectImages.imagesElemList for later
		/// lookups. The nodes belong to the XmlDocument, which therefore stays in memory with them.
		/// The flag is set only after the list is stored, so a failed load is retried on the next
		/// call.
		/// </summary>
		public static void GetXMLDSOImages()
		{
			try
			{
				if (objectImages.imagesLoaded)
					return;

				var doc = new XmlDocument();

				doc.Load(objectImagesXMLFile);
				objectImages.imagesElemList = doc.GetElementsByTagName("row");

				objectImages.imagesLoaded = true;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Reads the image index fresh on every call into a new DataSet that the caller owns.
		/// Unlike GetXMLDSOImages, it ignores imagesLoaded and does not touch objectImages. Errors
		/// are reported and then rethrown.
		/// </summary>
		public DataSet GetXMLDSOImagesAsDataSet()
		{
			try
			{
				var ds = new DataSet();

				ds.ReadXml(objectImagesXMLFile);

				return ds;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}

		/// <summary>
		/// Gets all chart data except the GCVS and WDS data
		/// </summary>
		public void GetAllChartDataExceptGCVSandWDS()
		{
			try
			{
				// Runs on the calling thread and finishes before any of the parallel tasks below
				// starts, so the deep-sky type table is complete by the time the other loaders
				// run.
				getAllDeepSkyObjectTypes();
				// Fifteen loaders run on thread-pool threads, and this call blocks until every one
				// returns. Each loader catches and reports its own errors, so one failed catalog
				// does not stop the rest. getConstBoundaryPointsAsChartData also calls
				// getAllConstellationsAsChartData itself while constLoaded is still false. The two
				// methods with optional parameters are wrapped in lambdas, because a method group
				// with a parameter cannot serve as the no-argument delegate that Task.Run needs.
				Task.WaitAll(
					Task.Run(getAllStarsAsChartData),
					Task.Run(GetXMLDSOImages),
					Task.Run(getAllG2VStarsAsChartData),
					Task.Run(getAllNGC2021AsChartData),
					Task.Run(() => getAllNGCFinestAsChartData()),
					Task.Run(getAllConstellationShapesAsChartData),
					Task.Run(getConstBoundaryPointsAsChartData),
					Task.Run(getAllConstellationsAsChartData),
					Task.Run(getAllMilkyWayData),
					Task.Run(getAllMessierAsChartData),
					Task.Run(getAllCaldwellAsChartData),
					Task.Run(() => getAllObservationList()),
					Task.Run(getAllBestDoubleStarsAsChartData),					
					Task.Run(getAllBestVarStarsasChartData),
					Task.Run(getAllBrightQuasarsAsChartData)
				);
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Gets data for items that are helpful in mapping but not required
		/// </summary>
		public void GetWDSandGCVSChartData()
		{
			try
			{
				// The GCVS and WDS catalogs are loaded in their own call, in parallel with each
				// other, and this call waits for both. Each loader reports its own failures.
				Task.WaitAll(
					Task.Run(getAllWDSDoubleStarsAsChartData),
					Task.Run(getAllGCVS51asChartData)
					);
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Gets All Caldwell data
		/// </summary>
		/// <remarks></remarks>
		public void getAllCaldwellAsChartData()
		{
			// Fills ChartObjectsDataSets.caldwell from index 1 in file order. The array is not
			// allocated here, so it must already have a slot for every object plus index 0.
			// CaldwellNbrLoaded ends up as the number of objects read.
			try
			{
				if (ChartObjectsDataSets.caldwellLoaded)

					return;

				var doc = new XmlDocument();

				doc.Load(CaldwellXMLFile);
				XmlNodeList elemList =
					doc.DocumentElement.SelectNodes("/caldwell_table/object");

				int nbr;
				string caldwellType, name, constCode;
				double mag;
				int raHours;
				int raMins;
				double raSecs;
				int decDegs;
				int decMins;
				double decSecs;
				string decSign, maxSize, remarks, strNGCorIC, caldwellObjectType;
				int ngcNbr;

				int objCnt = 0;
				foreach (XmlNode node in elemList)
				{
					objCnt++;
					// Elements read with SelectSingleNode(...).InnerText are required. A missing
					// one gives a null node and a NullReferenceException, which aborts the whole
					// catalog through the catch below and leaves caldwellLoaded false. Optional
					// elements go through xmlGetOptionalNodeValue instead.
					nbr = Convert.ToInt32(node.SelectSingleNode("nbr").InnerText);
					caldwellType = node.SelectSingleNode("type").InnerText;
					name = xmlGetOptionalNodeValue(node, "name");
					constCode = node.SelectSingleNode("ConstCode").InnerText;
					mag = Convert.ToDouble(node.SelectSingleNode("magV").InnerText);
					raHours = Convert.ToInt32(node.SelectSingleNode("RAhrs").InnerText);
					raMins = Convert.ToInt32(node.SelectSingleNode("RAmins").InnerText);
					raSecs = Convert.ToDouble(node.SelectSingleNode("RAsecs").InnerText);
					decSign = node.SelectSingleNode("DecSign").InnerText;
					decDegs = Convert.ToInt32(node.SelectSingleNode("DecDegs").InnerText);
					decMins = Convert.ToInt32(node.SelectSingleNode("DecMins").InnerText);
					decSecs = Convert.ToDouble(node.SelectSingleNode("DecSecs").InnerText);
					maxSize = node.SelectSingleNode("size").InnerText;
					remarks = node.SelectSingleNode("notes").InnerText;
					ngcNbr = Convert.ToInt32(node.SelectSingleNode("NGC").InnerText);
					strNGCorIC = node.SelectSingleNode("NGC_IC").InnerText;

					ChartObjectsDataSets.caldwell[objCnt].no = nbr;
					ChartObjectsDataSets.caldwell[objCnt].chartObjectType = caldwellType;
					ChartObjectsDataSets.caldwell[objCnt].name = name;
					ChartObjectsDataSets.caldwell[objCnt].constCode = constCode;
					ChartObjectsDataSets.caldwell[objCnt].Mag = mag;
					// The degree part goes in without a sign, and the sign from DecSign is applied
					// further down. This keeps declinations between 0 and -1 degree correct, where
					// the degree field alone would read 0.
					ChartObjectsDataSets.caldwell[objCnt].RA = calc.HmsToDecimal(raHours, raMins, raSecs);
					ChartObjectsDataSets.caldwell[objCnt].Dec = calc.HmsToDecimal(decDegs, decMins, decSecs);
					// An empty size shows as "?", while maxSizeArcMins becomes -99 for the same
					// input. Display code and size filtering each have their own marker for
					// unknown.
					ChartObjectsDataSets.caldwell[objCnt].size = Convert.ToString(maxSize.Length == 0 ? "?" : maxSize);
					// getDSOMaxSize keeps the larger dimension: "10x5" gives 10 and "8" gives 8.
					ChartObjectsDataSets.caldwell[objCnt].maxSizeArcMins = getDSOMaxSize(ref maxSize);
					ChartObjectsDataSets.caldwell[objCnt].ngcNbr = ngcNbr;
					ChartObjectsDataSets.caldwell[objCnt].ngcOrIC = strNGCorIC;

					if (decSign == "-")
						ChartObjectsDataSets.caldwell[objCnt].Dec = -ChartObjectsDataSets.caldwell[objCnt].Dec;

					// Any NGC_IC value other than "N" is labelled IC. For example, notes "Open
					// cluster", NGC_IC "N" and NGC 123 give "Open cluster. Also known as NGC 123."
					if (strNGCorIC == "N")
						ChartObjectsDataSets.caldwell[objCnt].description = remarks + ". Also known as NGC " + ngcNbr + ".";
					else
						ChartObjectsDataSets.caldwell[objCnt].description = remarks + ". Also known as IC " + ngcNbr + ".";
				}

				ChartObjectsDataSets.CaldwellNbrLoaded = objCnt;
				ChartObjectsDataSets.caldwellLoaded = true;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}


		/// <summary>
		/// Gets the Milky Way
		/// </summary>
		public void getAllMilkyWayData()
		{
			string[] splitHalves;

			// Unlike most loaders, these arrays are filled from index 0. Each is first allocated
			// with 9001 slots, filled, and then shrunk with Array.Resize so that its Length equals
			// the number of points read, which the total fields also record.
			int pos = 0;
			int negpos = 0;

			try
			{
				if (ChartObjectsDataSets.MilkyWayLoaded)
					return;

				// 9001 is the fixed capacity for one half of the band. A line with more pairs
				// overflows the array, the exception aborts the load, and MilkyWayLoaded stays
				// false.
				ChartObjectsDataSets.milyWayInnerRegionTopRADec = new PointF[9001];
				ChartObjectsDataSets.milyWayInnerRegionBottomRADec = new PointF[9001];

				// get inner Milaky Way top half
				using (var sr = new StreamReader(milkyWayInnerRegion))
				{
					var rString = sr.ReadLine();
					// Each pair is 'ra,dec'. An element without a comma makes ra_dec[1] throw and
					// aborts the load. Convert.ToSingle parses with the current culture.
					string[] points = rString.Split('|');

					foreach (var point in points)
					{
						var ra_dec = point.Split(',');

						ChartObjectsDataSets.milyWayInnerRegionTopRADec[pos].X = (float)Convert.ToSingle(ra_dec[0]);
						ChartObjectsDataSets.milyWayInnerRegionTopRADec[pos].Y = (float)Convert.ToSingle(ra_dec[1]);
						pos = pos + 1;
					}

					ChartObjectsDataSets.totalMilkyWayInnerTopLoaded = pos;

					// The second line holds the bottom half. If the file has only one line,
					// ReadLine returns null and the Split call throws.
					foreach (var point in sr.ReadLine().Split('|'))
					{
						splitHalves = point.Split(',');

						ChartObjectsDataSets.milyWayInnerRegionBottomRADec[negpos].X = (float)Convert.ToSingle(splitHalves[0]);
						ChartObjectsDataSets.milyWayInnerRegionBottomRADec[negpos].Y = (float)Convert.ToSingle(splitHalves[1]);
						negpos++;
					}

					ChartObjectsDataSets.totalMilkyWayInnerBottomLoaded = negpos;
					sr.Close();
				}

				// Shrinks the arrays to the exact count so that drawing code can loop over Length.
				// Array.Resize copies into a new array and replaces the static reference.
				Array.Resize(ref ChartObjectsDataSets.milyWayInnerRegionTopRADec, pos);
				Array.Resize(ref ChartObjectsDataSets.milyWayInnerRegionBottomRADec, negpos);

				// Counters restart so that the outer region fills its own arrays from index 0.
				pos = 0;
				negpos = 0;

				ChartObjectsDataSets.milyWayOuterRegionTopRADec = new PointF[9001];
				ChartObjectsDataSets.milyWayOuterRegionBottomRADec = new PointF[9001];

				// get outer Milaky Way top half
				using (var sr = new StreamReader(milkyWayOuterRegion))
				{
					var rString = sr.ReadLine();
					string[] points = rString.Split('|');

					foreach (var point in points)
					{
						var ra_dec = point.Split(',');

						ChartObjectsDataSets.milyWayOuterRegionTopRADec[pos].X = (float)Convert.ToSingle(ra_dec[0]);
						ChartObjectsDataSets.milyWayOuterRegionTopRADec[pos].Y = (float)Convert.ToSingle(ra_dec[1]);
						pos++;
					}

					ChartObjectsDataSets.totalMilkyWayOuterTopLoaded = pos;

					foreach (var point in sr.ReadLine().Split('|'))
					{
						splitHalves = point.Split(',');

						ChartObjectsDataSets.milyWayOuterRegionBottomRADec[negpos].X = (float)Convert.ToSingle(splitHalves[0]);
						ChartObjectsDataSets.milyWayOuterRegionBottomRADec[negpos].Y = (float)Convert.ToSingle(splitHalves[1]);
						negpos++;
					}

					ChartObjectsDataSets.totalMilkyWayOuterBottomLoaded = negpos;
					sr.Close();
				}

				Array.Resize(ref ChartObjectsDataSets.milyWayOuterRegionTopRADec, pos);
				Array.Resize(ref ChartObjectsDataSets.milyWayOuterRegionBottomRADec, negpos);

				// Set only after both files succeed. A failure in the outer file leaves the inner
				// arrays filled but the flag false, so the next call reads both files again.
				ChartObjectsDataSets.MilkyWayLoaded = true;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Gets all Constellation data
		/// </summary>
		/// <remarks></remarks>
		public void getAllConstellationsAsChartData()
		{
			try
			{
				// Fills ChartObjectsDataSets.constellations from index 1 in file order and stores
				// the count in totalConst. The array is allocated elsewhere and must hold every
				// row plus index 0. getConstBoundaryPointsAsChartData reads code and Span0Hr from
				// it.
				if (ChartObjectsDataSets.constLoaded)
				return;

				var doc = new XmlDocument();

				doc.Load(constellationsXMLFile);
				XmlNodeList elemList =
					doc.DocumentElement.SelectNodes("/constellations_table/object");

				string constCode;
				string constName;
				string span0hr_yn;
				double raMidPoint;
				double decMidPoint;
				int raMin;
				int raMax;
				int decMin;
				int decMax;

				int seq = 0;
				foreach (XmlNode node in elemList)
				{
					seq++;
					constCode = node.SelectSingleNode("ConstCode").InnerText;
					constName = node.SelectSingleNode("name").InnerText;
					span0hr_yn = node.SelectSingleNode("span_ra_0hr_yn").InnerText;
					raMidPoint = Convert.ToDouble(node.SelectSingleNode("ra_mid_point").InnerText);
					decMidPoint = Convert.ToDouble(node.SelectSingleNode("dec_mid_point").InnerText);
					// Boundaries may be written with decimals. They are parsed as double and then
					// rounded by Convert.ToInt32, which rounds halves to the even neighbour:
					// "12.7" gives 13, "2.5" gives 2 and "3.5" gives 4.
					raMin = Convert.ToInt32(Convert.ToDouble(node.SelectSingleNode("ra_min_boundary").InnerText));
					raMax = Convert.ToInt32(Convert.ToDouble(node.SelectSingleNode("ra_max_boundary").InnerText));
					decMin = Convert.ToInt32(Convert.ToDouble(node.SelectSingleNode("dec_min_boundary").InnerText));
					decMax = Convert.ToInt32(Convert.ToDouble(node.SelectSingleNode("dec_max_boundary").InnerText));

					ChartObjectsDataSets.constellations[seq].code = constCode;
					// Names are stored with UtlInitCap applied, so charts show them in that form
					// whatever their case in the file.
					ChartObjectsDataSets.constellations[seq].Name = FieldValidation.UtlInitCap(constName);
					ChartObjectsDataSets.constellations[seq].Span0Hr = span0hr_yn;
					ChartObjectsDataSets.constellations[seq].MidRA = raMidPoint;
					ChartObjectsDataSets.constellations[seq].MidDec = decMidPoint;
					ChartObjectsDataSets.constellations[seq].plotRAmin = raMin;
					ChartObjectsDataSets.constellations[seq].plotRAmax = raMax;
					ChartObjectsDataSets.constellations[seq].plotDecMin = decMin;
					ChartObjectsDataSets.constellations[seq].plotDecMax = decMax;
				}

				ChartObjectsDataSets.totalConst = seq;
				ChartObjectsDataSets.constLoaded = true;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}



		/// <summary>
		/// Gets All Constellation data as a list for display on a grid or druopdown
		/// </summary>
		public List<ConstellationList> getAllConstellationsAsList(string pSortByCol = "ConstCode", string pSortDirection = "ASC")
		{
			// Reads the constellation file fresh on each call rather than using the chart arrays,
			// so columns the chart loader skips are available: the Messier and Caldwell lists, the
			// area and the first-magnitude stars. Returns null after reporting an error, so
			// callers must check.
			try

			{
				DataTable dt;
				using (var dataSet = new DataSet())
				{
					var items = new List<ConstellationList>();
					dataSet.ReadXml(constellationsXMLFile);
					dt = dataSet.Tables[0];

					// The file is read without a schema, so every column is text and a plain
					// DefaultView sort is alphabetical. area_sq_degrees goes through
					// sortDataTableByIntCol, since as text "1000" would sort before "200". Unknown
					// column names fall back to ConstCode.
					switch (pSortByCol)
					{
						case "ConstCode":
							dt.DefaultView.Sort = "ConstCode " + pSortDirection;
							dt = dt.DefaultView.ToTable();
							break;

						case "name":
							dt.DefaultView.Sort = "name " + pSortDirection;
							dt = dt.DefaultView.ToTable();
							break;

						case "first_mag_stars":
							dt.DefaultView.Sort = "first_mag_stars " + pSortDirection;
							dt = dt.DefaultView.ToTable();
							break;

						case "area_sq_degrees":
							dt = sortDataTableByIntCol(dt, "area_sq_degrees", pSortDirection);
							break;

						default:
							dt.DefaultView.Sort = "ConstCode " + pSortDirection;
							dt = dt.DefaultView.ToTable();
							break;

					}

					foreach (DataRow row in dt.Rows)
					{
						// An empty value in a present column comes back as DBNull, whose ToString
						// is an empty string. Convert.ToInt32 or Convert.ToSingle on such a cell
						// throws, which sends the whole call to the catch.
						ConstellationList item = new(
							Convert.ToString(row["name"]),
							Convert.ToString(row["ConstCode"]),
							Convert.ToString(row["span_ra_0hr_yn"]),
							Convert.ToSingle(row["ra_mid_point"]),
							Convert.ToSingle(row["dec_mid_point"]))
						{
							messierObjects = row["messier_objects"].ToString() ?? "",							
							caldwellObjects = row["caldwell_objects"].ToString() ?? "",
							areaSqDegrees = Convert.ToInt32(row["area_sq_degrees"]),
							firstMagStars = row["first_mag_stars"].ToString() ?? ""
						};

						items.Add(item);
					}
					// The items are built from converted values, so the table can be disposed
					// before the list is returned.
					dt.Dispose();
					return items;
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}

			return null;
		}

		/// <summary>
		/// Gets Constellation data as a dataset
		/// </summary>
		/// <returns>Dataset containing the Constellation data</returns>
		public DataSet getConstellationsAsDataSet()
		{
			// Returns a new DataSet of the whole constellation file for the caller to own. Errors
			// are reported and then rethrown.
			try
			{
				var ds = new DataSet();

				ds.ReadXml(constellationsXMLFile);

				return ds;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}

		/// <summary>
		/// Gets Constellations as a DataTable given a constellation code
		/// </summary>
		/// <param name="pConstCode"></param>
		/// <returns>Constellation Files DataTable filtered by pConstCode</returns>
		public DataTable getConstellationAsDataTableByCode(string pConstCode)
		{
			// Builds a fresh table from the file and keeps the rows whose ConstCode equals
			// pConstCode as text, sorted by ConstCode. An unknown code gives an empty table, not
			// null. The code is placed inside single quotes in the row filter expression.
			try
			{
				DataTable dt = getAllXMLDataAsDataTable(constellationsXMLFile);
				DataTable filteredDt;
				string filter = "ConstCode = '" + pConstCode + "'";

				using (var dv = new DataView(dt, filter, "ConstCode", DataViewRowState.CurrentRows))
				{
					filteredDt = dv.ToTable();
				}

				return filteredDt;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}

		/// <summary>
		/// Loads the deep-sky type table from index 1, then records the count. Each row supplies a
		/// code, per-catalog type names, an observation list type and a capitalised description.
		/// GetAllChartDataExceptGCVSandWDS calls it before starting its parallel loaders.
		/// </summary>
		public void getAllDeepSkyObjectTypes()
		{
			try
			{
				int seq = 0;
				if (ChartObjectsDataSets.deepSkyObjectTypeLoaded)

					return;

				var doc = new XmlDocument();

				doc.Load(DeepSkyObjectTypesXMLFile);
				XmlNodeList elemList = doc.DocumentElement.SelectNodes("/deep_sky_object_types_table/object");

				// One slot for the unused index 0 and one spare after the last row. With 20 rows
				// the array holds 22 entries, and indices 1 to 20 are filled.
				ChartObjectsDataSets.deepSkyObjectTypes = new ChartObjectsDataSets.DeepSkyObjectType[elemList.Count + 1 + 1];

				foreach (XmlNode node in elemList)
				{
					seq++;
					ChartObjectsDataSets.deepSkyObjectTypes[seq].code = node.SelectSingleNode("type").InnerText;
					ChartObjectsDataSets.deepSkyObjectTypes[seq].caldwellType = node.SelectSingleNode("CaldwellType").InnerText;
					ChartObjectsDataSets.deepSkyObjectTypes[seq].messierType = node.SelectSingleNode("MessierType").InnerText;
					ChartObjectsDataSets.deepSkyObjectTypes[seq].ngcType = node.SelectSingleNode("NGCType").InnerText;
					ChartObjectsDataSets.deepSkyObjectTypes[seq].ObsListType = node.SelectSingleNode("ObsListType").InnerText;
					ChartObjectsDataSets.deepSkyObjectTypes[seq].Description = FieldValidation
						.UtlInitCap(node.SelectSingleNode("notes").InnerText);
				}

				ChartObjectsDataSets.deepSkyObjectTypeNbr = seq;
				ChartObjectsDataSets.deepSkyObjectTypeLoaded = true;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Gets all of the Constellation Boundaries points
		/// </summary>
		public void getConstBoundaryPointsAsChartData()
		{
			// Each boundary point gets its constellation code, a 1-based position within that
			// constellation, and the constellation's span-0h flag. Points of one constellation
			// must be adjacent in the file for the positions to count up correctly.
			try
			{
				if (ChartObjectsDataSets.ConstBoundaryPointsLoaded)
					return;

				// The span flag is looked up in the constellation array, so that array is loaded
				// first if it is not yet marked loaded.
				if (!ChartObjectsDataSets.constLoaded)
					getAllConstellationsAsChartData();

				var doc = new XmlDocument();

				doc.Load(constellationBoundariesXMLFile);
				XmlNodeList elemList =
					doc.DocumentElement.SelectNodes("/constellation_boundaries_table/object");

				int seq = 0;
				// bndrySeq restarts at 1 each time the code changes, so codes AND, AND, ANT give
				// positions 1, 2, 1. A code that appears again later starts over at 1.
				int bndrySeq = 0;
				string currCode = "";
				string constCode = "";
				string span0hr_yn = "";
				double ra, dec;

				ChartObjectsDataSets.ConstBoundaryPoints =
				new ChartObjectsDataSets.ConstBoundaryPointsType[elemList.Count + 1 + 1];

				foreach (XmlNode node in elemList)
				{
					seq++;
					constCode = node.SelectSingleNode("ConstCode").InnerText;

					if ((constCode ?? "") != (currCode ?? ""))
					{
						currCode = constCode;
						bndrySeq = 1;

						// Linear search over every constellation, without stopping at a match. If
						// no entry has this code, span0hr_yn keeps the value from the previous
						// code, or "" for the first.
						for (int i = 1, loopTo = ChartObjectsDataSets.totalConst; i <= loopTo; i++)
						{
							if ((ChartObjectsDataSets.constellations[i].code ?? "") == (constCode ?? ""))
							{
								span0hr_yn = ChartObjectsDataSets.constellations[i].Span0Hr;
							}
						}
					}
					else
					{
						bndrySeq++;
					}

					ra = Convert.ToDouble(node.SelectSingleNode("ra").InnerText);
					dec = Convert.ToDouble(node.SelectSingleNode("dec").InnerText);

					ChartObjectsDataSets.ConstBoundaryPoints[seq].const_code = constCode;
					ChartObjectsDataSets.ConstBoundaryPoints[seq].Ra = ra;
					ChartObjectsDataSets.ConstBoundaryPoints[seq].Dec = dec;
					ChartObjectsDataSets.ConstBoundaryPoints[seq].seq = bndrySeq;
					ChartObjectsDataSets.ConstBoundaryPoints[seq].span0hrYN = span0hr_yn;
				}

				ChartObjectsDataSets.TotalBoundaryPts = seq;
				ChartObjectsDataSets.ConstBoundaryPointsLoaded = true;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Gets all Constellation figures points
		/// </summary>
		/// <remarks></remarks>
		public void getAllConstellationShapesAsChartData()
		{
			// Copies the figure points in file order from index 1. The file's own seq value is
			// kept alongside each point, separate from its array position.
			try
			{
				if (ChartObjectsDataSets.constFigPtsLoaded)

					return;

				var doc = new XmlDocument();

				doc.Load(constellationShapesXMLFile);
				XmlNodeList elemList = doc.DocumentElement.SelectNodes("/constellation_shapes_table/object");

				int seq = 0;
				string constCode;
				double ra, dec;
				int figRec;

				// Count+2 slots: index 0 is unused and one slot is spare. totalConstFigPts gives
				// the last filled index.
				ChartObjectsDataSets.constFigure = new ChartObjectsDataSets.ConstFigureType[elemList.Count + 1 + 1];

				foreach (XmlNode node in elemList)
				{
					seq++;
					constCode = node.SelectSingleNode("ConstCode").InnerText;
					figRec = Convert.ToInt32(node.SelectSingleNode("seq").InnerText);
					ra = Convert.ToDouble(node.SelectSingleNode("ra").InnerText);
					dec = Convert.ToDouble(node.SelectSingleNode("dec").InnerText);

					ChartObjectsDataSets.constFigure[seq].ConstCode = constCode;
					ChartObjectsDataSets.constFigure[seq].seq = figRec;
					ChartObjectsDataSets.constFigure[seq].Ra = ra;
					ChartObjectsDataSets.constFigure[seq].Dec = dec;
				}

				ChartObjectsDataSets.totalConstFigPts = seq;
				ChartObjectsDataSets.constFigPtsLoaded = true;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Gets all variable stars from GCV51 variable star source
		/// </summary>
		public void getAllGCVS51asChartData()
		{
			try
			{
				// Loads the GCVS rows into GCVSStars.pos from index 1. The letter field serves as
				// both ID and Name, and the constellation code is upper-cased. The minimum
				// magnitude is kept as text so that markers from MinMagIF can be added to it.
				if (ChartObjectsDataSets.GCVSStars.StarsLoaded)

					return;

				int seq = 0;
				var doc = new XmlDocument();

				doc.Load(GCVS51XMLFile);

				int nbr;
				string letter;
				int raHours;
				int raMins;
				double raSecs;
				string decSign;
				int decDegs;
				int decMins;
				double decSecs;
				string varType;
				double maxMag;
				string yr;
				string prd;
				string st;
				string maxMagF;
				string MinMagIF;
				string minMag;
				string minMagIIF;
				string minMagII;
				string ps;
				string pmra;
				string pmdec;
				string constCode;


				XmlNodeList elemList = doc.DocumentElement.SelectNodes("/gcvs_table/row");
				ChartObjectsDataSets.GCVSStars.pos = new ChartObjectsDataSets.AllStarPositions[elemList.Count + 1 + 1];

				foreach (XmlNode node in elemList)
				{
					seq++;
					constCode = node.SelectSingleNode("ConstCode").InnerText.ToUpper();
					nbr = Convert.ToInt32(node.SelectSingleNode("nbr").InnerText);
					letter = node.SelectSingleNode("letter").InnerText;
					raHours = Convert.ToInt32(node.SelectSingleNode("RAhrs").InnerText);
					raMins = Convert.ToInt32(node.SelectSingleNode("RAmins").InnerText);
					raSecs = Convert.ToDouble(node.SelectSingleNode("RAsecs").InnerText);
					decSign = node.SelectSingleNode("DecSign").InnerText;
					decDegs = Convert.ToInt32(node.SelectSingleNode("DecDegs").InnerText);
					decMins = Convert.ToInt32(node.SelectSingleNode("DecMins").InnerText);
					decSecs = Convert.ToDouble(node.SelectSingleNode("DecSecs").InnerText);
					varType = node.SelectSingleNode("type").InnerText;
					maxMag = Convert.ToDouble(node.SelectSingleNode("maxMag").InnerText);
					ps = node.SelectSingleNode("ps").InnerText;
					// Optional elements come back trimmed, or "" when absent, so a row without a
					// period or spectral type still loads.
					maxMagF = xmlGetOptionalNodeValue(node, "maxMagF");
					MinMagIF = xmlGetOptionalNodeValue(node, "MinMagIF");
					minMag = xmlGetOptionalNodeValue(node, "minMagI");
					minMagIIF = xmlGetOptionalNodeValue(node, "minMagIIF");
					minMagII = xmlGetOptionalNodeValue(node, "minMagII");
					yr = xmlGetOptionalNodeValue(node, "yr");
					prd = xmlGetOptionalNodeValue(node, "prd");
					st = xmlGetOptionalNodeValue(node, "st");
					pmra = xmlGetOptionalNodeValue(node, "pmra");
					pmdec = xmlGetOptionalNodeValue(node, "pmdec");

					ChartObjectsDataSets.GCVSStars.pos[seq].ID = letter;
					ChartObjectsDataSets.GCVSStars.pos[seq].Name = letter;
					ChartObjectsDataSets.GCVSStars.pos[seq].constCode = constCode;
					ChartObjectsDataSets.GCVSStars.pos[seq].RA = calc.HmsToDecimal(raHours, raMins, raSecs);
					ChartObjectsDataSets.GCVSStars.pos[seq].Dec = calc.HmsToDecimal(decDegs, decMins, decSecs);
					ChartObjectsDataSets.GCVSStars.pos[seq].SpectralType = st;
					ChartObjectsDataSets.GCVSStars.pos[seq].varPeriod = prd;
					ChartObjectsDataSets.GCVSStars.pos[seq].varType = varType;

					if (decSign == "-")
					{
						ChartObjectsDataSets.GCVSStars.pos[seq].Dec = -ChartObjectsDataSets.GCVSStars.pos[seq].Dec;
					}

					ChartObjectsDataSets.GCVSStars.pos[seq].varMaxMag = maxMag;
					ChartObjectsDataSets.GCVSStars.pos[seq].varMinMag = minMag;

					// MinMagIF qualifies the minimum: "AMP" turns "0.8" into "0.8 Amplitude", and
					// "BL" turns "12.5" into "< 12.5". Any other flag leaves the value unchanged.
					if (MinMagIF == "AMP")
					{
						ChartObjectsDataSets.GCVSStars.pos[seq].varMinMag = ChartObjectsDataSets.GCVSStars.pos[seq].varMinMag + " Amplitude";
					}

					if (MinMagIF == "BL")
					{
						ChartObjectsDataSets.GCVSStars.pos[seq].varMinMag = "< " + ChartObjectsDataSets.GCVSStars.pos[seq].varMinMag;
					}
				}

				ChartObjectsDataSets.GCVSStars.TotalStars = seq;
				ChartObjectsDataSets.GCVSStars.StarsLoaded = true;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Gets all best variable stars
		/// </summary>
		public void getAllBestVarStarsasChartData()
		{
			try
			{
				// Loads the selected variable stars into bestVarStars.pos from index 1, using the
				// same record type as the star catalogs. Fields that only ordinary stars use
				// (skyscan flag, visual magnitude, absolute magnitude, alignment number) are set
				// to empty or zero explicitly.
				if (ChartObjectsDataSets.bestVarStars.StarsLoaded)
					return;

				int seq = 0;
				var doc = new XmlDocument();

				doc.Load(variableStarsBestXMLFile);

				string designation, constCode;
				int raHours;
				int raMins;
				double raSecs;
				string decSign;
				int decDegs;
				int decMins;
				double decSecs;
				string varType;
				double maxMag;
				double minMag;
				string period;
				string spectralType;
				string notes;
				double magRange;

				XmlNodeList elemList = doc.DocumentElement.SelectNodes("/VariableStarsBest_table/row");
				ChartObjectsDataSets.bestVarStars.pos = new ChartObjectsDataSets.AllStarPositions[elemList.Count + 1 + 1];

				foreach (XmlNode node in elemList)
				{
					seq++;
					constCode = node.SelectSingleNode("ConstCode").InnerText.ToUpper();
					designation = node.SelectSingleNode("designation").InnerText;
					raHours = Convert.ToInt32(node.SelectSingleNode("RAhrs").InnerText);
					raMins = Convert.ToInt32(node.SelectSingleNode("RAmins").InnerText);
					raSecs = Convert.ToDouble(node.SelectSingleNode("RAsecs").InnerText);
					decSign = node.SelectSingleNode("DecSign").InnerText;
					decDegs = Convert.ToInt32(node.SelectSingleNode("DecDegs").InnerText);
					decMins = Convert.ToInt32(node.SelectSingleNode("DecMins").InnerText);
					decSecs = Convert.ToDouble(node.SelectSingleNode("DecSecs").InnerText);
					varType = node.SelectSingleNode("type").InnerText;
					maxMag = Convert.ToDouble(node.SelectSingleNode("maxMag").InnerText);
					// minMag and magRange are required numbers here, unlike the GCVS minimum. A
					// blank value throws and aborts the whole load. minMag is stored back as text
					// through ToString, which uses the current culture.
					minMag = Convert.ToDouble(node.SelectSingleNode("minMag").InnerText);
					magRange = Convert.ToDouble(node.SelectSingleNode("magRange").InnerText);
					period = xmlGetOptionalNodeValue(node, "period");
					spectralType = xmlGetOptionalNodeValue(node, "spectralType");
					notes = xmlGetOptionalNodeValue(node, "notes");

					ChartObjectsDataSets.bestVarStars.pos[seq].ID = designation;
					ChartObjectsDataSets.bestVarStars.pos[seq].Name = designation;
					ChartObjectsDataSets.bestVarStars.pos[seq].constCode = constCode;
					ChartObjectsDataSets.bestVarStars.pos[seq].RA = calc.HmsToDecimal(raHours, raMins, raSecs);
					ChartObjectsDataSets.bestVarStars.pos[seq].Dec = calc.HmsToDecimal(decDegs, decMins, decSecs);
					ChartObjectsDataSets.bestVarStars.pos[seq].SpectralType = spectralType;
					ChartObjectsDataSets.bestVarStars.pos[seq].varPeriod = period;
					ChartObjectsDataSets.bestVarStars.pos[seq].varType = varType;
					ChartObjectsDataSets.bestVarStars.pos[seq].varMaxMag = maxMag;
					ChartObjectsDataSets.bestVarStars.pos[seq].varMinMag = minMag.ToString();
					ChartObjectsDataSets.bestVarStars.pos[seq].skyscanAlignYN = "";
					ChartObjectsDataSets.bestVarStars.pos[seq].MagVisual = 0.0;
					ChartObjectsDataSets.bestVarStars.pos[seq].AbsMag = "";
					ChartObjectsDataSets.bestVarStars.pos[seq].lx200AlignNbr = 0;
					ChartObjectsDataSets.bestVarStars.pos[seq].Notes = notes;

					if (decSign == "-")
					{
						ChartObjectsDataSets.bestVarStars.pos[seq].Dec = -ChartObjectsDataSets.bestVarStars.pos[seq].Dec;
					}
				}

				ChartObjectsDataSets.bestVarStars.TotalStars = seq;
				ChartObjectsDataSets.bestVarStars.StarsLoaded = true;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Returns the trimmed text of the named child element, or "" when it does not exist, so
		/// callers can read elements that some rows omit. The name is an XPath expression relative
		/// to pxmlNode, and it is evaluated twice when the element is present.
		/// </summary>
		private string xmlGetOptionalNodeValue(XmlNode pxmlNode, string pElementName)
		{
			try
			{
				if (pxmlNode.SelectSingleNode(pElementName) != null)
					return pxmlNode.SelectSingleNode(pElementName).InnerText.Trim();
				else
					return "";
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				return "";
			}
		}

		/// <summary>
		/// Fills ChartObjectsDataSets.messier from index 1 the same way the Caldwell loader does,
		/// and also stores the distance. The array is allocated elsewhere and must hold every row
		/// plus index 0.
		/// </summary>
		public void getAllMessierAsChartData()
		{
			try
			{
				if (ChartObjectsDataSets.messierLoaded)

					return;

				var doc = new XmlDocument();

				doc.Load(MessierXMLFile);
				XmlNodeList elemList =
					doc.DocumentElement.SelectNodes("/messier_table/object");

				int nbr;
				string messierType, name, constCode;
				double mag;
				int raHours;
				int raMins;
				double raSecs;
				int decDegs;
				int decMins;
				double decSecs;
				string decSign;
				double distance;
				string maxSize;
				string remarks;
				string strNGCorIC;
				int ngcNbr;

				int objCnt = 0;
				foreach (XmlNode node in elemList)
				{
					objCnt = objCnt + 1;
					nbr = Convert.ToInt32(node.SelectSingleNode("nbr").InnerText);
					messierType = node.SelectSingleNode("type").InnerText;
					name = xmlGetOptionalNodeValue(node, "name");
					constCode = node.SelectSingleNode("ConstCode").InnerText;
					mag = Convert.ToDouble(node.SelectSingleNode("magV").InnerText);
					raHours = Convert.ToInt32(node.SelectSingleNode("RAhrs").InnerText);
					raMins = Convert.ToInt32(node.SelectSingleNode("RAmins").InnerText);
					raSecs = Convert.ToDouble(node.SelectSingleNode("RAsecs").InnerText);
					decSign = node.SelectSingleNode("DecSign").InnerText;
					decDegs = Convert.ToInt32(node.SelectSingleNode("DecDegs").InnerText);
					decMins = Convert.ToInt32(node.SelectSingleNode("DecMins").InnerText);
					decSecs = Convert.ToDouble(node.SelectSingleNode("DecSecs").InnerText);
					distance = Convert.ToDouble(node.SelectSingleNode("dist").InnerText);
					maxSize = node.SelectSingleNode("size").InnerText;
					remarks = node.SelectSingleNode("notes").InnerText;
					ngcNbr = Convert.ToInt32(node.SelectSingleNode("NGC").InnerText);
					strNGCorIC = node.SelectSingleNode("NGC_IC").InnerText;

					ChartObjectsDataSets.messier[objCnt].no = nbr;
					ChartObjectsDataSets.messier[objCnt].chartObjectType = messierType;
					ChartObjectsDataSets.messier[objCnt].name = name;
					ChartObjectsDataSets.messier[objCnt].constCode = constCode;
					ChartObjectsDataSets.messier[objCnt].Mag = mag;
					ChartObjectsDataSets.messier[objCnt].RA = calc.HmsToDecimal(raHours, raMins, raSecs);
					ChartObjectsDataSets.messier[objCnt].Dec = calc.HmsToDecimal(decDegs, decMins, decSecs);
					ChartObjectsDataSets.messier[objCnt].distance = distance;
					ChartObjectsDataSets.messier[objCnt].size = Convert.ToString(maxSize.Length == 0 ? "?" : maxSize);
					ChartObjectsDataSets.messier[objCnt].maxSizeArcMins = getDSOMaxSize(ref maxSize);
					ChartObjectsDataSets.messier[objCnt].ngcNbr = ngcNbr;
					ChartObjectsDataSets.messier[objCnt].ngcOrIC = strNGCorIC;

					if (decSign == "-")
						ChartObjectsDataSets.messier[objCnt].Dec = -ChartObjectsDataSets.messier[objCnt].Dec;

					if (strNGCorIC == "N")
						ChartObjectsDataSets.messier[objCnt].description = remarks + ". Also known as NGC " + ngcNbr + ".";
					else
						ChartObjectsDataSets.messier[objCnt].description = remarks + ". Also known as IC " + ngcNbr + ".";
				}

				ChartObjectsDataSets.messierLoaded = true;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Loads the HyperLeda PGC table into hyperLedaPGC from index 1 and maps each object type
		/// code to one of the chart's type codes. Blank numeric and text fields are stored as null.
		/// </summary>
		public void getAllHyperLedaPGCasChartData()
		{
			int seq = 0;

			try
			{
				if (ChartObjectsDataSets.hyperLedaPGCLoaded)
				{
					return;
				}

				// File.ReadLines is lazy: Count() reads the whole file once to size the array, and
				// the foreach reads it a second time.
				IEnumerable<string> lines = File.ReadLines(HyperLedaDataFile);
				string temp;

				// With N lines including the header, the array has N+1 slots. Data lines fill
				// indices 1 to N-1, and hyperLedaPGCNbrLoaded becomes N-1.
				ChartObjectsDataSets.hyperLedaPGC = new ChartObjectsDataSets.TypeHyeperLedaPGC[lines.Count() + 1];

				foreach (string line in lines)
				{
					// seq counts lines, so this test skips only the first line, treated as a
					// header. Blank lines are not skipped and fail the field-count check.
					if (seq > 0)
					{
						var fields = line.Split('|');

						// Every data line must split into exactly 19 fields. Otherwise the thrown
						// exception ends the load with the flag unset, and the catch appends the
						// current line index to the message.
						if (fields.Length != 19)
							throw new Exception("Invalid number of fields in HyperLedaPGC file");

						ChartObjectsDataSets.hyperLedaPGC[seq].pgc = Convert.ToInt32(fields[0].Trim());
						ChartObjectsDataSets.hyperLedaPGC[seq].objtype = fields[1].Trim();
						// Numeric fields are nullable: a blank field becomes null rather than 0,
						// so a missing position or magnitude can be told apart from a real zero.
						ChartObjectsDataSets.hyperLedaPGC[seq].ra = fields[2].Trim().Length == 0 ? null : Convert.ToDouble(fields[2].Trim());
						ChartObjectsDataSets.hyperLedaPGC[seq].dec = fields[3].Trim().Length == 0 ? null : Convert.ToDouble(fields[3].Trim());
						ChartObjectsDataSets.hyperLedaPGC[seq].type = fields[4].Trim().Length == 0 ? null : fields[4].Trim();
						ChartObjectsDataSets.hyperLedaPGC[seq].bar = fields[5].Trim().Length == 0 ? null : fields[5].Trim();
						ChartObjectsDataSets.hyperLedaPGC[seq].ring = fields[6].Trim().Length == 0 ? null : fields[6].Trim();
						ChartObjectsDataSets.hyperLedaPGC[seq].multiple = fields[7].Trim().Length == 0 ? null : fields[7].Trim();
						ChartObjectsDataSets.hyperLedaPGC[seq].compactness = fields[8].Trim().Length == 0 ? null : fields[8].Trim();
						ChartObjectsDataSets.hyperLedaPGC[seq].agnclass = fields[9].Trim().Length == 0 ? null : fields[9].Trim();
						ChartObjectsDataSets.hyperLedaPGC[seq].logd25 = fields[10].Trim().Length == 0 ? null : Convert.ToDouble(fields[10].Trim());
						ChartObjectsDataSets.hyperLedaPGC[seq].logr25 = fields[11].Trim().Length == 0 ? null : Convert.ToDouble(fields[11].Trim());
						ChartObjectsDataSets.hyperLedaPGC[seq].pa = fields[12].Trim().Length == 0 ? null : Convert.ToDouble(fields[12].Trim());
						ChartObjectsDataSets.hyperLedaPGC[seq].brief = fields[13].Trim().Length == 0 ? null : Convert.ToDouble(fields[13].Trim());
						ChartObjectsDataSets.hyperLedaPGC[seq].ut = fields[14].Trim().Length == 0 ? null : Convert.ToDouble(fields[14].Trim());
						ChartObjectsDataSets.hyperLedaPGC[seq].bt = fields[15].Trim().Length == 0 ? null : Convert.ToDouble(fields[15].Trim());
						ChartObjectsDataSets.hyperLedaPGC[seq].vt = fields[16].Trim().Length == 0 ? null : Convert.ToDouble(fields[16].Trim());
						ChartObjectsDataSets.hyperLedaPGC[seq].it = fields[17].Trim().Length == 0 ? null : Convert.ToDouble(fields[17].Trim());
						ChartObjectsDataSets.hyperLedaPGC[seq].modbest = fields[18].Trim().Length == 0 ? null : Convert.ToDouble(fields[18].Trim());

						temp = "";
						// Maps the catalog's object type to the chart's codes: for example, "gc"
						// becomes "GC", "Q" becomes "QSR" and "M2" becomes "GAL". The comparison
						// is case-sensitive, so "R" and "r" land in different groups.
						switch (ChartObjectsDataSets.hyperLedaPGC[seq].objtype)
						{
							case "M2":
							case "M3":
							case "MG":
							case "MC":
							case "PG":
							case "G":
							case "M":
							case "g":
								temp = "GAL";
								break;
							case "Q":
								temp = "QSR";
								break;
							case " ":
							case "!":
							case "?":
							case "u":
							case "":
								temp = "UKN";
								break;
							case "c":
								temp = "OC";
								break;
							case "sn":
							case "kn":
							case "r":
								temp = "SN";
								break;
							case "h":
							case "n":
								temp = "DN";
								break;
							case "p":
								temp = "PN";
								break;
							case "S":
								temp = "STAR";
								break;
							case "R":
								temp = "BN";
								break;
							case "rn":
								temp = "BN"; //Bright Reflection Nebulae
								break;
							case "S2":
							case "S3":
							case "S+":
							case "a":
								temp = "DS";
								break;
							case "HI":
								temp = "DN";
								break;
							case "gc":
								temp = "GC";
								break;
							case "oc":
								temp = "OC";
								break;
							default:
								// An unknown type shows a message box for that line and leaves
								// chartObjectType as "". The load continues, so many unknown types
								// mean many messages.
								AwbMsg.MsgOK("Uknown Hyper Leda objtype :" + ChartObjectsDataSets.hyperLedaPGC[seq].objtype, "");
								break;
						}

						ChartObjectsDataSets.hyperLedaPGC[seq].chartObjectType = temp;
					}

					seq = seq + 1;
				}

				ChartObjectsDataSets.hyperLedaPGCLoaded = true;
				ChartObjectsDataSets.hyperLedaPGCNbrLoaded = seq - 1;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message + seq.ToString(), MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Gets All Messier data based on filters
		/// </summary>
		public List<MessierList> getAllMessierAsFilteredList(string pNbr = "", string pConstCode = "", string pTypeCode = "", string pSortByCol = "nbr",
			string pSortDirection = "ASC")
		{
			// Reads the Messier file into a table with decimal ra and dec columns added, sorts it,
			// and then filters it, so the filtered rows keep the sorted order. The three filters
			// are exact text matches joined with AND. Empty filter arguments are left out, and
			// with all three empty every row is returned.
			try
			{
				DataTable dt;
				DataTable dtFiltered;
				string filter = "";
				var items = new List<MessierList>();

				dt = getAllXMLDataAsDataTable(MessierXMLFile, true);

				// Text columns sort alphabetically through DefaultView. Number columns go through
				// the int or float helpers so that 10 sorts after 9. An unrecognised column falls
				// back to nbr.
				switch (pSortByCol)
				{
					case "nbr":
						dt = sortDataTableByIntCol(dt, "nbr", pSortDirection);
						break;

					case "type":
						dt.DefaultView.Sort = "type " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "name":
						dt.DefaultView.Sort = "name " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "ConstCode":
						dt.DefaultView.Sort = "ConstCode " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "ra":
						dt = sortDataTableByFloatCol(dt, "ra", pSortDirection);
						break;

					case "dec":
						dt = sortDataTableByFloatCol(dt, "dec", pSortDirection);
						break;

					case "magV":
						dt = sortDataTableByFloatCol(dt, "magV", pSortDirection);
						dt = dt.DefaultView.ToTable();
						break;

					default:
						dt = sortDataTableByIntCol(dt, "nbr", pSortDirection);
						break;
				}

				// For example, pConstCode "SGR" and pTypeCode "GC" give the filter "ConstCode =
				// 'SGR' AND type = 'GC'". The AND is added only when something is already in the
				// filter.
				if (pNbr.Length > 0)
					filter = "nbr = '" + pNbr + "'";

				if (pConstCode.Length > 0)
				{
					filter = (filter.Length > 0 ? filter + " AND " : filter);
					filter = filter + "ConstCode = '" + pConstCode + "'";
				}

				if (pTypeCode.Length > 0)
				{
					filter = (filter.Length > 0 ? filter + " AND " : filter);
					filter = filter + "type = '" + pTypeCode + "'";
				}

				// An empty sort keeps the order of the already sorted table. ToTable copies the
				// matching rows into a new table.
				using (var dv = new DataView(dt, filter, "", DataViewRowState.CurrentRows))
				{
					dtFiltered = dv.ToTable();
				}

				foreach (DataRow row in dtFiltered.Rows)
				{
					// Each row must have every listed column with a value, including dist and NGC.
					// A blank number makes the conversion throw, which is reported and rethrown to
					// the caller.
					MessierList item = new(
						Convert.ToInt32(row["nbr"]),
						Convert.ToString(row["type"]),
						(row["name"].ToString() ?? ""),
						Convert.ToString(row["ConstCode"]),
						Convert.ToSingle(row["magV"]),
						Convert.ToInt32(row["RAhrs"]),
						Convert.ToInt32(row["RAmins"]),
						Convert.ToDouble(row["RAsecs"]),
						(row["DecSign"].ToString() ?? ""),
						Convert.ToInt32(row["DecDegs"]),
						Convert.ToInt32(row["DecMins"]),
						Convert.ToDouble(row["DecSecs"]),
						Convert.ToString(row["dist"]),
						Convert.ToString(row["size"]),
						Convert.ToString(row["notes"]),
						Convert.ToInt32(row["NGC"]),
						Convert.ToString(row["NGC_IC"])
					);
					items.Add(item);
				}
				return items;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}


		/// <summary>
		/// Gets All Caldwell data based on filters
		/// </summary>
		public List<CaldwellList> getAllCaldwellAsFilteredList(string pFindNbr = "", string pFindConstCode = "", string pFindTypeCode = "",
			string pSortByCol = "nbr", string pSortDirection = "ASC")
		{
			// Follows the same sort and filter steps as the Messier list, reading the Caldwell
			// file instead. The distance argument is passed as "" because the Caldwell items are
			// built without it.
			try
			{
				DataTable dt;
				DataTable dtFiltered;
				string filter = "";
				var items = new List<CaldwellList>();

				dt = getAllXMLDataAsDataTable(CaldwellXMLFile, true);

				switch (pSortByCol)
				{
					case "nbr":
						dt = sortDataTableByIntCol(dt, "nbr", pSortDirection);
						break;

					case "type":
						dt.DefaultView.Sort = "type " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "name":
						dt.DefaultView.Sort = "name " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "ConstCode":
						dt.DefaultView.Sort = "ConstCode " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "ra":
						dt = sortDataTableByFloatCol(dt, "ra", pSortDirection);
						break;

					case "dec":
						dt = sortDataTableByFloatCol(dt, "dec", pSortDirection);
						break;

					case "magV":
						dt = sortDataTableByFloatCol(dt, "magV", pSortDirection);
						dt = dt.DefaultView.ToTable();
						break;

					default:
						dt = sortDataTableByIntCol(dt, "nbr", pSortDirection);
						break;
				}

				if (pFindNbr.Length > 0)
					filter = "nbr = '" + pFindNbr + "'";

				if (pFindConstCode.Length > 0)
				{
					filter = (filter.Length > 0 ? filter + " AND " : filter);
					filter = filter + "ConstCode = '" + pFindConstCode + "'";
				}

				if (pFindTypeCode.Length > 0)
				{
					filter = (filter.Length > 0 ? filter + " AND " : filter);
					filter = filter + "type = '" + pFindTypeCode + "'";
				}

				using (var dv = new DataView(dt, filter, "", DataViewRowState.CurrentRows))
				{
					dtFiltered = dv.ToTable();
				}

				foreach (DataRow row in dtFiltered.Rows)
				{
					CaldwellList item = new(
						Convert.ToInt32(row["nbr"]),
						Convert.ToString(row["type"]),
						(row["name"].ToString() ?? ""),
						Convert.ToString(row["ConstCode"]),
						Convert.ToSingle(row["magV"]),
						Convert.ToInt32(row["RAhrs"]),
						Convert.ToInt32(row["RAmins"]),
						Convert.ToDouble(row["RAsecs"]),
						Convert.ToString(row["DecSign"]),
						Convert.ToInt32(row["DecDegs"]),
						Convert.ToInt32(row["DecMins"]),
						Convert.ToDouble(row["DecSecs"]),
						"",
						Convert.ToString(row["size"]),
						Convert.ToString(row["notes"]),
						Convert.ToInt32(row["NGC"]),
						Convert.ToString(row["NGC_IC"])
					);
					items.Add(item);
				}
				return items;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}

		/// <summary>
		/// Gets the largest dimension in arc minutes of a deep sky object size such as "10x5", or -99 when unknown
		/// </summary>
		private int getDSOMaxSize(ref string pSize)
		{
			// Returns the larger of two whole-number dimensions separated by x or X, or a single
			// whole number, and -99 when the text is empty or cannot be read. For example, "10x5"
			// gives 10, "3X12" gives 12 and " 8 " gives 8. "7.5x3", "10x5x2" and "" all give -99.
			// The ref argument is never changed.
			int maxSize = -99;

			try
			{
				if (pSize.Trim().Length == 0)
				{
					maxSize = -99;
				}
				else if (pSize.Trim().ToUpper().Contains("X"))
				{
					string[] dimensions = pSize.Trim().ToUpper().Split('X');

					// Both halves must parse with int.TryParse, so decimal sizes and sizes with
					// units fall to -99. A three-part value splits into more than two pieces and
					// also gives -99.
					if (dimensions.Length == 2 && int.TryParse(dimensions[0].Trim(), out int width) && int.TryParse(dimensions[1].Trim(), out int height))
						maxSize = width > height ? width : height;
					else
						maxSize = -99;
				}
				else
				{
					if (int.TryParse(pSize.Trim(), out int size))
						maxSize = size;
					else
						maxSize = -99;
				}

				return maxSize;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				return -99;
			}
		}

		/// <summary>
		/// Loads the world cities list from index 0, unlike most loaders, keeping latitude and
		/// longitude as text. citiesNbr is the number of rows, which is also the first unused
		/// index.
		/// </summary>
		public void getAllWorldCities()
		{
			try
			{
				if (ChartObjectsDataSets.citiesLoaded)
					return;

				DataTable dtCities = getAllXMLDataAsDataTable(worldCitiesXMLFile);

				// One spare slot beyond the rows. If the file has no table,
				// getAllXMLDataAsDataTable returns null and the Rows access throws, which the
				// catch reports.
				ChartObjectsDataSets.cities = new ChartObjectsDataSets.CityType[dtCities.Rows.Count + 1];

				int nbr = 0;
				foreach (DataRow row in dtCities.Rows)
				{
					ChartObjectsDataSets.cities[nbr].country = Convert.ToString(row["country"]);
					ChartObjectsDataSets.cities[nbr].city = Convert.ToString(row["city"]);
					ChartObjectsDataSets.cities[nbr].latitude = Convert.ToString(row["lat"]);
					ChartObjectsDataSets.cities[nbr].longitude = Convert.ToString(row["long"]);
					nbr++;
				}

				ChartObjectsDataSets.citiesNbr = nbr;
				ChartObjectsDataSets.citiesLoaded = true;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Gets the user's own observation list objects
		/// </summary>
		public void getAllObservationList(bool pForceReload = false)
		{
			try
			{
				int seq = 0;
				// pForceReload reloads even after a previous load, letting callers pick up edits
				// written by writeMyObjectsDStoXML. The non-short-circuit | evaluates both sides,
				// which has no side effects here.
				if (!ChartObjectsDataSets.ObsListLoaded | pForceReload)
				{
					var doc = new XmlDocument();
					doc.Load(MyObjectsXMLFile);

					string name, constCode, objType;
					int raHrs;
					int raMins;
					double raSecs;
					int decDegs;
					int decMins;
					double decSecs;
					string decSign, mag, size, dist, imagingNotes, observationNotes;

					XmlNodeList elemList = doc.DocumentElement.SelectNodes("/table/row");

					// An empty list marks the data loaded with a count of 0 but keeps the previous
					// ObsListObjects array. Readers must therefore go by ObsListNbrLoaded rather
					// than by the array length.
					if (elemList.Count == 0)
					{
						ChartObjectsDataSets.ObsListLoaded = true;
						ChartObjectsDataSets.ObsListNbrLoaded = 0;
						return;
					}

					ChartObjectsDataSets.ObsListObjects = new ChartObjectsDataSets.TypeObservationListObjects[elemList.Count + 1 + 1];

					foreach (XmlNode node in elemList)
					{
						seq++;
						name = node.SelectSingleNode("name").InnerText;
						objType = node.SelectSingleNode("type").InnerText;
						raHrs = Convert.ToInt32(node.SelectSingleNode("RAhrs").InnerText);
						raMins = Convert.ToInt32(node.SelectSingleNode("RAmins").InnerText);
						raSecs = Convert.ToDouble(node.SelectSingleNode("RAsecs").InnerText);
						decSign = node.SelectSingleNode("DecSign").InnerText;
						decDegs = Convert.ToInt32(node.SelectSingleNode("DecDegs").InnerText);
						decMins = Convert.ToInt32(node.SelectSingleNode("DecMins").InnerText);
						decSecs = Convert.ToDouble(node.SelectSingleNode("DecSecs").InnerText);
						constCode = xmlGetOptionalNodeValue(node, "ConstCode");
						mag = xmlGetOptionalNodeValue(node, "magV");
						size = xmlGetOptionalNodeValue(node, "size");
						dist = xmlGetOptionalNodeValue(node, "dist");
						imagingNotes = xmlGetOptionalNodeValue(node, "ImagingNotes");
						observationNotes = xmlGetOptionalNodeValue(node, "ObservationNotes");

						// no is the row's position in the file, starting at 1, not a number read
						// from the file.
						ChartObjectsDataSets.ObsListObjects[seq].no = seq;
						ChartObjectsDataSets.ObsListObjects[seq].designation = name;
						ChartObjectsDataSets.ObsListObjects[seq].chartObjectType = objType;
						ChartObjectsDataSets.ObsListObjects[seq].constellation = constCode;
						ChartObjectsDataSets.ObsListObjects[seq].RA = calc.HmsToDecimal(raHrs, raMins, raSecs);
						ChartObjectsDataSets.ObsListObjects[seq].Dec = calc.HmsToDecimal(decDegs, decMins, decSecs);

						if (decSign == "-")
							ChartObjectsDataSets.ObsListObjects[seq].Dec = -ChartObjectsDataSets.ObsListObjects[seq].Dec;

						ChartObjectsDataSets.ObsListObjects[seq].notes = observationNotes;
						ChartObjectsDataSets.ObsListObjects[seq].size = size;
						// size is kept as text for display and is also turned into a largest
						// dimension: "10x5" gives 10, and an empty size gives -99.
						ChartObjectsDataSets.ObsListObjects[seq].maxSizeArcMins = getDSOMaxSize(ref size);
						ChartObjectsDataSets.ObsListObjects[seq].distance = dist;

						// A blank magnitude becomes 0.0, so a real magnitude of 0 and a missing
						// one look the same to chart code.
						if (mag.Length == 0)
							ChartObjectsDataSets.ObsListObjects[seq].Mag = 0.0;
						else
							ChartObjectsDataSets.ObsListObjects[seq].Mag = Convert.ToDouble(mag);
					}

					ChartObjectsDataSets.ObsListLoaded = true;
					ChartObjectsDataSets.ObsListNbrLoaded = seq;
				}
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Gets the Herschel 400 objects
		/// </summary>
		public void getAllherschel400AsChartData()
		{
			// Loads the Herschel 400 rows from index 1, keeping RA and Dec as the raw text from
			// the file instead of converting them. The herschel400 array is allocated elsewhere
			// and must hold every row plus index 0; afterwards only the flag is set.
			try
			{
				int seq = 0;
				if (ChartObjectsDataSets.herschel400Loaded)
					return;

				var doc = new XmlDocument();
				doc.Load(HerschelXMLFile);

				int ngcNbr;
				string constCode, ra, dec;
				double mag;
				string size, nbr, notes, objType;

				foreach (XmlNode node in doc.DocumentElement.SelectNodes("/herschell400_table/row"))
				{
					seq++;
					ngcNbr = Convert.ToInt32(node.SelectSingleNode("NGC").InnerText);
					constCode = node.SelectSingleNode("ConstCode").InnerText;
					ra = node.SelectSingleNode("ra").InnerText;
					dec = node.SelectSingleNode("dec").InnerText;
					mag = Convert.ToDouble(node.SelectSingleNode("magV").InnerText);
					size = node.SelectSingleNode("size").InnerText;
					nbr = node.SelectSingleNode("nbr").InnerText;
					notes = node.SelectSingleNode("notes").InnerText;
					objType = node.SelectSingleNode("type").InnerText;

					ChartObjectsDataSets.herschel400[seq].ngcNbr = ngcNbr;
					ChartObjectsDataSets.herschel400[seq].constCode = constCode;
					ChartObjectsDataSets.herschel400[seq].RA = ra;
					ChartObjectsDataSets.herschel400[seq].Dec = dec;
					ChartObjectsDataSets.herschel400[seq].Mag = mag;
					ChartObjectsDataSets.herschel400[seq].size = size;
					ChartObjectsDataSets.herschel400[seq].nbr = nbr;
					ChartObjectsDataSets.herschel400[seq].desc = notes;
					ChartObjectsDataSets.herschel400[seq].chartObjectType = objType;
				}

				ChartObjectsDataSets.herschel400Loaded = true;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		public void getAllMeteorShowerRadiantsAsChartData(bool pForceReload = false)
		{
			try
			{
				int seq = 0;
				// Loads through a DataTable instead of an XmlDocument. pForceReload lets a caller
				// reload after writeMeteorShowerDStoXML has changed the file.
				if (!ChartObjectsDataSets.meteorShowersLoaded | pForceReload)
				{
					DataTable dtMeteors;
					dtMeteors = getAllXMLDataAsDataTable(meteorShowerXMLFile);

					ChartObjectsDataSets.meteorShoweres =
					 new ChartObjectsDataSets.TypeMeteorShowers[dtMeteors.Rows.Count + 1 + 1];


					string meteorShowerName, dateOfMax, ZHR, remarks, radiantConstellation;
					int raHours;
					int raMins;
					string decSign;
					int decDegs;

					foreach (DataRow row in dtMeteors.Rows)
					{
						seq = seq + 1;
						meteorShowerName = Convert.ToString(row["name"]);
						dateOfMax = Convert.ToString(row["dateOfMax"]);
						ZHR = Convert.ToString(row["ZHR"]);
						remarks = (row["notes"].ToString() ?? "");
						radiantConstellation = Convert.ToString(row["radiantConstellation"]);
						raHours = Convert.ToInt32(row["radiantRAHrs"]);
						raMins = Convert.ToInt32(row["radiantRAMins"]);
						decSign = Convert.ToString(row["radiantDecSign"]);
						decDegs = Convert.ToInt32(row["radiantDecDegs"]);

						ChartObjectsDataSets.meteorShoweres[seq].name = meteorShowerName;
						ChartObjectsDataSets.meteorShoweres[seq].dateOfMax = dateOfMax;
						ChartObjectsDataSets.meteorShoweres[seq].ZHR = ZHR;
						ChartObjectsDataSets.meteorShoweres[seq].Notes = remarks;
						ChartObjectsDataSets.meteorShoweres[seq].radiantConstellation = radiantConstellation;
						// Radiants are given to whole minutes of RA and whole degrees of
						// declination, so the RA seconds and the Dec minutes and seconds are
						// passed as 0.
						ChartObjectsDataSets.meteorShoweres[seq].RA = calc.HmsToDecimal(raHours, raMins, 0);
						ChartObjectsDataSets.meteorShoweres[seq].Dec = calc.HmsToDecimal(decDegs, 0, 0);
						if (decSign == "-")
							ChartObjectsDataSets.meteorShoweres[seq].Dec = -ChartObjectsDataSets.meteorShoweres[seq].Dec;
					}
					ChartObjectsDataSets.meteorShowersNbrLoaded = seq;
					ChartObjectsDataSets.meteorShowersLoaded = true;
				}
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Builds display items in file order, without sorting or filtering. Returns null after
		/// reporting an error.
		/// </summary>
		public List<MeteorShowersList> getAllMeteorShowerRadiantsAsList()
		{
			try
			{
				DataTable dtMeteors;
				dtMeteors = getAllXMLDataAsDataTable(meteorShowerXMLFile);

				var items = new List<MeteorShowersList>();

				foreach (DataRow row in dtMeteors.Rows)
				{
					MeteorShowersList item = new(
						Convert.ToString(row["name"]),
						Convert.ToString(row["dateOfMax"]),
						Convert.ToString(row["ZHR"]),
						Convert.ToString(row["radiantConstellation"]),
						Convert.ToInt32(row["radiantRAHrs"]),
						Convert.ToInt32(row["radiantRAMins"]),
						Convert.ToString(row["radiantDecSign"]),
						Convert.ToInt32(row["radiantDecDegs"]),
						Convert.ToString(row["notes"])
					);
					items.Add(item);
				}
				dtMeteors.Dispose();
				return items;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}

			return null;
		}

		/// <summary>
		/// Loads the brightest stars into brightStars.pos from index 1. RA minutes carry a decimal
		/// fraction, while declination has only whole degrees and minutes.
		/// </summary>
		public void getAllBrightestStarsAsChartData()
		{
			try
			{
				int stars = 0;

				if (ChartObjectsDataSets.brightStars.brightStarsLoaded)

					return;

				var doc = new XmlDocument();

				doc.Load(BrightestStarsXMLFile);
				XmlNodeList elemList =
					doc.DocumentElement.SelectNodes("/brightest_stars_table/object");

				ChartObjectsDataSets.brightStars.pos =
				 new ChartObjectsDataSets.AllStarPositions[elemList.Count + 1 + 1];


				string letter, constCode;
				int raHours;
				double raMins;
				string decSign;
				int decDegs;
				int decMins;
				double magV;
				string magAbs, dist, stype, skyscanYN, notes, name;

				foreach (XmlNode node in elemList)
				{
					stars = stars + 1;
					letter = node.SelectSingleNode("letter").InnerText;
					constCode = node.SelectSingleNode("ConstCode").InnerText;
					raHours = Convert.ToInt32(node.SelectSingleNode("RAhrs").InnerText);
					// RA minutes are decimal in this file, so they are read as double and split
					// into minutes and seconds below.
					raMins = Convert.ToDouble(node.SelectSingleNode("RAmins").InnerText);
					decSign = node.SelectSingleNode("DecSign").InnerText;
					decDegs = Convert.ToInt32(node.SelectSingleNode("DecDegs").InnerText);
					decMins = Convert.ToInt32(node.SelectSingleNode("DecMins").InnerText);
					magV = Convert.ToDouble(node.SelectSingleNode("magV").InnerText);
					stype = node.SelectSingleNode("spectralType").InnerText;
					magAbs = node.SelectSingleNode("magAbs").InnerText;
					dist = node.SelectSingleNode("dist").InnerText;
					skyscanYN = node.SelectSingleNode("skyscanAlignYN").InnerText;
					notes = xmlGetOptionalNodeValue(node, "notes");
					name = xmlGetOptionalNodeValue(node, "name");

					ChartObjectsDataSets.brightStars.pos[stars].ID = letter;
					// For RAmins 45.5, the whole minutes 45 go in as minutes, and the full value
					// is passed to GetFractionalAsSeconds to supply the seconds from its
					// fractional part.
					ChartObjectsDataSets.brightStars.pos[stars].RA = calc.HmsToDecimal(raHours, (int)Math.Floor(Math.Truncate(raMins)),
						calc.GetFractionalAsSeconds(raMins));
					// This file has no declination seconds, so 0 is passed.
					ChartObjectsDataSets.brightStars.pos[stars].Dec = calc.HmsToDecimal(decDegs, decMins, 0);
					ChartObjectsDataSets.brightStars.pos[stars].MagVisual = magV;
					ChartObjectsDataSets.brightStars.pos[stars].Name = name;
					ChartObjectsDataSets.brightStars.pos[stars].Notes = notes;
					ChartObjectsDataSets.brightStars.pos[stars].skyscanAlignYN = skyscanYN;
					ChartObjectsDataSets.brightStars.pos[stars].constCode = constCode;
					ChartObjectsDataSets.brightStars.pos[stars].SpectralType = stype;

					if (decSign == "-")
						ChartObjectsDataSets.brightStars.pos[stars].Dec = -ChartObjectsDataSets.brightStars.pos[stars].Dec;
				}

				ChartObjectsDataSets.brightStars.TotalBrightStars = stars;
				ChartObjectsDataSets.brightStars.brightStarsLoaded = true;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}
		/// <summary>
		/// Reads the brightest stars file with ra and dec added, sorts it, then filters by exact
		/// constellation code and exact name. The default sort, and any unknown column, sorts by
		/// name. Errors are reported and rethrown.
		/// </summary>
		public List<BrightestStarsList> getAllBrightestStarsAsFilteredList(string pFindConstCode = "", string pFindName = "", string pSortByCol = "magV",
			string pSortDirection = "ASC")
		{
			try
			{
				DataTable dt;
				DataTable dtFiltered;
				string filter = "";
				var items = new List<BrightestStarsList>();

				dt = getAllXMLDataAsDataTable(BrightestStarsXMLFile, true);

				switch (pSortByCol)
				{
					case "letter":
						dt.DefaultView.Sort = "letter " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "name":
						dt.DefaultView.Sort = "name " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "ConstCode":
						dt.DefaultView.Sort = "ConstCode " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "ra":
						dt = sortDataTableByFloatCol(dt, "ra", pSortDirection);
						break;

					case "dec":
						dt = sortDataTableByFloatCol(dt, "dec", pSortDirection);
						break;

					case "magV":
						dt = sortDataTableByFloatCol(dt, "magV", pSortDirection);
						break;

					case "magAbs":
						dt = sortDataTableByFloatCol(dt, "magAbs", pSortDirection);
						break;

					default:
						dt.DefaultView.Sort = "name " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;
				}

				if (pFindConstCode.Length > 0)
					filter = "ConstCode = '" + pFindConstCode + "'";

				if (pFindName.Length > 0)
				{
					filter = (filter.Length > 0 ? filter + " AND " : filter);
					filter = filter + "name = '" + pFindName + "'";
				}

				using (var dv = new DataView(dt, filter, "", DataViewRowState.CurrentRows))
				{
					dtFiltered = dv.ToTable();
				}

				foreach (DataRow row in dtFiltered.Rows)
				{
					// RA and Dec minutes may carry a fraction. Math.Floor gives the whole minutes,
					// and the absolute value of GetFractionalAsSeconds gives the seconds, so the
					// seconds passed on are not negative.
					BrightestStarsList item = new BrightestStarsList(
						(row["name"].ToString() ?? ""),
						Convert.ToString(row["ConstCode"]),
						Convert.ToSingle(row["magV"]),
						Convert.ToSingle(row["magAbs"]),
						Convert.ToString(row["letter"]),
						Convert.ToString(row["spectralType"]),
						(row["notes"].ToString() ?? ""),
						Convert.ToInt32(row["RAhrs"]),
						(int)Math.Floor(Convert.ToDecimal(row["RAmins"])),
						Math.Abs(calc.GetFractionalAsSeconds(Convert.ToDouble(row["RAmins"]))),
						Convert.ToString(row["DecSign"]),
						Convert.ToInt32(row["DecDegs"]),
						(int)Math.Floor(Convert.ToDecimal(row["DecMins"])),
						Math.Abs(calc.GetFractionalAsSeconds(Convert.ToDouble(row["DecMins"])))
					);
					items.Add(item);
				}
				return items;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}

		/// <summary>
		/// Gets All variable stars data as items that can be retreived through a list
		/// </summary>
		public List<variableStarsBestList> getAllVarStarsBestAsFilteredList(string pFindConstCode = "", string pSortByCol = "ConstCode",
			string pSortDirection = "ASC")
		{
			// Follows the same read, sort and filter pattern for the selected variable stars, with
			// only a constellation filter. Number-like columns such as period, magRange and the
			// magnitudes sort through sortDataTableByFloatCol, where blank cells become DBNull and
			// come first in ascending order.
			try
			{
				DataTable dt;
				DataTable dtFiltered;
				string filter = "";
				var items = new List<variableStarsBestList>();

				dt = getAllXMLDataAsDataTable(variableStarsBestXMLFile, true);

				switch (pSortByCol)
				{
					case "designation":
						dt.DefaultView.Sort = "designation " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "ConstCode":
						dt.DefaultView.Sort = "ConstCode " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "ra":
						dt = sortDataTableByFloatCol(dt, "ra", pSortDirection);
						break;

					case "dec":
						dt = sortDataTableByFloatCol(dt, "dec", pSortDirection);
						break;

					case "magV":
						dt = sortDataTableByFloatCol(dt, "magV", pSortDirection);
						break;

					case "minMag":
						dt = sortDataTableByFloatCol(dt, "minMag", pSortDirection);
						break;

					case "maxMag":
						dt = sortDataTableByFloatCol(dt, "maxMag", pSortDirection);
						break;

					case "magRange":
						dt = sortDataTableByFloatCol(dt, "magRange", pSortDirection);
						break;

					case "period":
						dt = sortDataTableByFloatCol(dt, "period", pSortDirection);
						break;

					case "type":
						dt.DefaultView.Sort = "type " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					default:
						dt.DefaultView.Sort = "ConstCode " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;
				}

				if (pFindConstCode.Length > 0)
					filter = "ConstCode = '" + pFindConstCode + "'";

				using (var dv = new DataView(dt, filter, "", DataViewRowState.CurrentRows))
				{
					dtFiltered = dv.ToTable();
				}

				foreach (DataRow row in dtFiltered.Rows)
				{
					// The period, spectral type and notes stay text. The magnitudes must be
					// numbers, so a blank maxMag or minMag makes Convert.ToSingle throw, and the
					// error is rethrown.
					variableStarsBestList item = new variableStarsBestList(
														(row["designation"].ToString()),
														(row["ConstCode"].ToString()),
														(row["type"].ToString()),
														Convert.ToSingle(row["maxMag"]),
														Convert.ToSingle(row["minMag"]),
														Convert.ToSingle(row["magRange"]),
														(row["period"].ToString()),
														(row["spectralType"].ToString()),
														(row["notes"].ToString()),
														Convert.ToInt32(row["RAhrs"]),
														Convert.ToInt32(row["RAmins"]),
														Convert.ToDouble(row["RAsecs"]),
														(row["DecSign"].ToString()),
														Convert.ToInt32(row["DecDegs"]),
														Convert.ToInt32(row["DecMins"]),
														Convert.ToDouble(row["DecSecs"])	);
					items.Add(item);
				}
				return items;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}

		/// <summary>
		/// Gets All double stars data as items that can be retreived through a list
		/// </summary>
		public List<doubleStarsBestList> getAllDoubleStarsBestAsFilteredList(string pFindConstCode = "", string pSortByCol = "ConstCode",
			string pSortDirection = "ASC")
		{
			// Follows the same pattern for the selected double stars. RA and Dec are passed as
			// whole hours, degrees and minutes only, matching the file, and saoNbr stays text for
			// display.
			try
			{
				DataTable dt;
				DataTable dtFiltered;
				string filter = "";
				var items = new List<doubleStarsBestList>();

				dt = getAllXMLDataAsDataTable(doubleStarsBestXMLFile, true);

				switch (pSortByCol)
				{
					case "letter":
						dt.DefaultView.Sort = "letter " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "ConstCode":
						dt.DefaultView.Sort = "ConstCode " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "ra":
						dt = sortDataTableByFloatCol(dt, "ra", pSortDirection);
						break;

					case "dec":
						dt = sortDataTableByFloatCol(dt, "dec", pSortDirection);
						break;

					case "mag1":
						dt = sortDataTableByFloatCol(dt, "mag1", pSortDirection);
						break;

					case "mag2":
						dt = sortDataTableByFloatCol(dt, "mag2", pSortDirection);
						break;

					default:
						dt.DefaultView.Sort = "ConstCode " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;
				}

				if (pFindConstCode.Length > 0)
					filter = "ConstCode = '" + pFindConstCode + "'";

				using (var dv = new DataView(dt, filter, "", DataViewRowState.CurrentRows))
				{
					dtFiltered = dv.ToTable();
				}

				foreach (DataRow row in dtFiltered.Rows)
				{
					doubleStarsBestList item = new(
						row["letter"].ToString(),
						row["ConstCode"].ToString(),
						row["saoNbr"].ToString(),
						row["name"].ToString(),
						Convert.ToSingle(row["mag1"]),
						Convert.ToSingle(row["mag2"]),
						Convert.ToSingle(row["separation"]),
						row["notes"].ToString(),
						Convert.ToInt32(row["RAhrs"]),
						Convert.ToInt32(row["RAmins"]),
						Convert.ToString(row["DecSign"]),
						Convert.ToInt32(row["DecDegs"]),
						Convert.ToInt32(row["DecMins"])
					);
					items.Add(item);
				}
				return items;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}

		/// <summary>
		/// Loads the bright quasars from the Row elements (capital R) into brightQuasars from index
		/// 1. Magnitude, absolute magnitude, distance and redshift stay as text.
		/// </summary>
		public void getAllBrightQuasarsAsChartData()
		{
			try
			{
				if (ChartObjectsDataSets.brightQuasarsLoaded)
					return;

				int nbr = 0;
				XmlNode node;
				var doc = new XmlDocument();

				doc.Load(BrightQuasarsXMLFile);
				XmlNodeList elemList =
					doc.DocumentElement.SelectNodes("/quasars_table/Row");

				ChartObjectsDataSets.brightQuasars = new ChartObjectsDataSets.TypeBrightQuasars[elemList.Count + 1 + 1];

				string name;
				string constCode;
				string mag;
				string M;
				string dist;
				string z;
				int raHours;
				int raMins;
				int raSecs;
				string decSign;
				int decDegs;
				int decMins;
				int decSecs;
				string notes;

				foreach (XmlNode tempLoopVar_node in elemList)
				{
					node = tempLoopVar_node;
					nbr = nbr + 1;
					name = node.SelectSingleNode(XMLTagName).InnerText;
					constCode = node.SelectSingleNode(XMLTagConstCode).InnerText;
					mag = node.SelectSingleNode(XMLTagMagV).InnerText;
					M = node.SelectSingleNode(XMLTagMagAbs).InnerText;
					dist = node.SelectSingleNode(XMLTagDist).InnerText;
					z = node.SelectSingleNode(XMLTagRedshift).InnerText;
					// Position parts are parsed as double and then rounded to int with
					// round-half-to-even, so "12.6" seconds become 13 and "4.5" becomes 4.
					// Fractions of a second are lost.
					raHours = Convert.ToInt32(Convert.ToDouble(node.SelectSingleNode(XMLTagRAHrs).InnerText));
					raMins = Convert.ToInt32(Convert.ToDouble(node.SelectSingleNode(XMLTagRAMins).InnerText));
					raSecs = Convert.ToInt32(Convert.ToDouble(node.SelectSingleNode(XMLTagRASecs).InnerText));
					decSign = node.SelectSingleNode(XMLTagDecSign).InnerText;
					decDegs = Convert.ToInt32(Convert.ToDouble(node.SelectSingleNode(XMLTagDecDegs).InnerText));
					decMins = Convert.ToInt32(Convert.ToDouble(node.SelectSingleNode(XMLTagDecMins).InnerText));
					decSecs = Convert.ToInt32(Convert.ToDouble(node.SelectSingleNode(XMLTagDecSecs).InnerText));
					notes = xmlGetOptionalNodeValue(node, "notes");

					ChartObjectsDataSets.brightQuasars[nbr].ObjectName = name;
					ChartObjectsDataSets.brightQuasars[nbr].constCode = constCode;
					ChartObjectsDataSets.brightQuasars[nbr].mag = mag;
					ChartObjectsDataSets.brightQuasars[nbr].Notes = notes;
					ChartObjectsDataSets.brightQuasars[nbr].M = M;
					ChartObjectsDataSets.brightQuasars[nbr].dist = dist;
					ChartObjectsDataSets.brightQuasars[nbr].z = z;
					ChartObjectsDataSets.brightQuasars[nbr].RA = calc.HmsToDecimal(raHours, raMins, raSecs);
					ChartObjectsDataSets.brightQuasars[nbr].Dec = calc.HmsToDecimal(decDegs, decMins, decSecs);

					if (decSign == "-")
						ChartObjectsDataSets.brightQuasars[nbr].Dec = -ChartObjectsDataSets.brightQuasars[nbr].Dec;
				}

				ChartObjectsDataSets.brightQuasarsNbrLoaded = nbr;
				ChartObjectsDataSets.brightQuasarsLoaded = true;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Reads the quasar file with ra and dec added and sorts it; dist sorts as an integer.
		/// pFindName is applied while the items are built, rather than through a DataView filter.
		/// Returns null after reporting an error.
		/// </summary>
		public List<QuasarsList> getAllBrightQuasarsAsFilteredList(string pSortByCol = "magV", string pSortDirection = "ASC", string pFindName = "")
		{
			try
			{
				DataTable dt;
				var items = new List<QuasarsList>();

				dt = getAllXMLDataAsDataTable(BrightQuasarsXMLFile, true);

				switch (pSortByCol)
				{
					case "magV":
						dt = sortDataTableByFloatCol(dt, "magV", pSortDirection);
						break;

					case "magAbs":
						dt = sortDataTableByFloatCol(dt, "magAbs", pSortDirection);
						break;

					case "ra":
						dt = sortDataTableByFloatCol(dt, "ra", pSortDirection);
						break;

					case "dec":
						dt = sortDataTableByFloatCol(dt, "dec", pSortDirection);
						break;

					case "dist":
						dt = sortDataTableByIntCol(dt, "dist", pSortDirection);
						break;

					case "ConstCode":
						dt.DefaultView.Sort = "ConstCode " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "name":
						dt.DefaultView.Sort = "name " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					default:
						dt = sortDataTableByFloatCol(dt, "magV", pSortDirection);
						break;
				}

				foreach (DataRow row in dt.Rows)
				{
					QuasarsList item = new(
						(row["name"].ToString() ?? ""),
						Convert.ToString(row["ConstCode"]),
						Convert.ToInt32(row["RAhrs"]),
						Convert.ToInt32(row["RAmins"]),
						Convert.ToDouble(row["RAsecs"]),
						Convert.ToInt32((row["DecDegs"].ToString() ?? "")),
						Convert.ToInt32(row["DecMins"]),
						Convert.ToDouble(row["DecSecs"]),
						Convert.ToString(row["DecSign"]),
						Convert.ToString(row["redshift"]),
						Convert.ToSingle(row["magV"]),
						Convert.ToSingle(row["magAbs"]),
						(row["dist"].ToString() ?? ""),
						(row["notes"].ToString() ?? "")
					);

					// With an empty pFindName every row is kept. Otherwise only rows whose name
					// matches exactly, case included, are kept.
					if (pFindName.Length > 0)
					{
						if ((row["name"].ToString() ?? "") == pFindName)
						{
							items.Add(item);
						}
					}
					else
					{
						items.Add(item);
					}

				}
				dt.Dispose();
				return items;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}

			return null;
		}

		/// <summary>
		/// Gets All best double stars as chart data
		/// </summary>
		public void getAllBestDoubleStarsAsChartData()
		{
			// Loads the selected double stars into doubleStars from index 1. Positions have whole
			// RA minutes and whole Dec minutes only, so seconds are passed as 0, and saoNbr must
			// be an integer here.
			try
			{
				int nbr = 0;
				if (ChartObjectsDataSets.doubleStarsLoaded)

					return;

				var doc = new XmlDocument();

				doc.Load(doubleStarsBestXMLFile);
				XmlNodeList elemList =
					doc.DocumentElement.SelectNodes("/double_stars_best_table/row");

				ChartObjectsDataSets.doubleStars = new ChartObjectsDataSets.AllDoubleStars[elemList.Count + 1 + 1];

				string name, letter, constCode;
				int saoNbr;
				int raHours;
				int raMins;
				string decSign;
				int decDegs;
				int decMins;
				double mag1;
				double mag2;
				double separation;
				string notes;

				foreach (XmlNode node in elemList)
				{
					nbr = nbr + 1;
					letter = node.SelectSingleNode("letter").InnerText;
					constCode = node.SelectSingleNode(XMLTagConstCode).InnerText;
					saoNbr = Convert.ToInt32(node.SelectSingleNode("saoNbr").InnerText);
					raHours = Convert.ToInt32(node.SelectSingleNode(XMLTagRAHrs).InnerText);
					raMins = Convert.ToInt32(node.SelectSingleNode(XMLTagRAMins).InnerText);
					decSign = node.SelectSingleNode(XMLTagDecSign).InnerText;
					decDegs = Convert.ToInt32(node.SelectSingleNode(XMLTagDecDegs).InnerText);
					decMins = Convert.ToInt32(node.SelectSingleNode(XMLTagDecMins).InnerText);
					mag1 = Convert.ToDouble(node.SelectSingleNode(XMLTagMag1).InnerText);
					mag2 = Convert.ToDouble(node.SelectSingleNode(XMLTagMag2).InnerText);
					separation = Convert.ToDouble(node.SelectSingleNode(XMLTagSeperation).InnerText);
					name = xmlGetOptionalNodeValue(node, "name");
					notes = xmlGetOptionalNodeValue(node, "notes");

					ChartObjectsDataSets.doubleStars[nbr].ObjectName = letter;
					ChartObjectsDataSets.doubleStars[nbr].ConstCode = constCode;
					ChartObjectsDataSets.doubleStars[nbr].SAONbr = saoNbr;
					ChartObjectsDataSets.doubleStars[nbr].Name = name;
					ChartObjectsDataSets.doubleStars[nbr].RA = calc.HmsToDecimal(raHours, raMins, 0);
					ChartObjectsDataSets.doubleStars[nbr].Dec = calc.HmsToDecimal(decDegs, decMins, 0);
					ChartObjectsDataSets.doubleStars[nbr].Mag1 = mag1;
					ChartObjectsDataSets.doubleStars[nbr].Mag2 = mag2;
					ChartObjectsDataSets.doubleStars[nbr].Separation1 = separation;
					ChartObjectsDataSets.doubleStars[nbr].Notes = notes;

					if (decSign == "-")
						ChartObjectsDataSets.doubleStars[nbr].Dec = -ChartObjectsDataSets.doubleStars[nbr].Dec;
				}

				ChartObjectsDataSets.doubleStarsTotal = nbr;
				ChartObjectsDataSets.doubleStarsLoaded = true;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Gets All Washington Double Stars (WDS) as chart data
		/// </summary>
		public void getAllWDSDoubleStarsAsChartData()
		{
			// nbr is declared outside the try so that the catch can add the index of the failing
			// row to the message. Rows before it stay in the array, but the flag remains false.
			int nbr = 0;
			try
			{

				if (ChartObjectsDataSets.WDSdoubleStarsLoaded)

					return;

				var doc = new XmlDocument();

				doc.Load(WDSXMLFile);
				XmlNodeList elemList =
					doc.DocumentElement.SelectNodes("/WDS/row");

				ChartObjectsDataSets.wds = new ChartObjectsDataSets.AllDoubleStars[elemList.Count + 1 + 1];

				string name, constCode;
				int raHours;
				int raMins;
				double raSecs;
				string decSign;
				int decDegs;
				int decMins;
				double decSecs;
				double mag1;
				double mag2;
				double separation1;
				double separation2;
				string pa1;
				string pa2;
				string pmRA1;
				string pmdec1;
				string pmRA2;
				string pmdec2;
				string spectralType;

				foreach (XmlNode node in elemList)
				{
					nbr = nbr + 1;
					name = node.SelectSingleNode(XMLTagStarLetter).InnerText;
					constCode = node.SelectSingleNode("ConstCode").InnerText;
					raHours = Convert.ToInt32(node.SelectSingleNode("RAhrs").InnerText);
					raMins = Convert.ToInt32(node.SelectSingleNode("RAmins").InnerText);
					raSecs = Convert.ToDouble(node.SelectSingleNode("RAsecs").InnerText);
					decSign = node.SelectSingleNode("DecSign").InnerText;
					decDegs = Convert.ToInt32(node.SelectSingleNode("DecDegs").InnerText);
					decMins = Convert.ToInt32(node.SelectSingleNode("DecMins").InnerText);
					decSecs = Convert.ToDouble(node.SelectSingleNode("DecSecs").InnerText);
					mag1 = Convert.ToDouble(node.SelectSingleNode("mag1").InnerText);
					mag2 = Convert.ToDouble(node.SelectSingleNode("mag2").InnerText);
					separation1 = Convert.ToDouble(node.SelectSingleNode("separation1").InnerText);
					separation2 = Convert.ToDouble(node.SelectSingleNode("separation2").InnerText);
					pa1 = node.SelectSingleNode("pa1").InnerText;
					pa2 = node.SelectSingleNode("pa2").InnerText;
					pmRA1 = node.SelectSingleNode("pm1RA").InnerText;
					pmdec1 = node.SelectSingleNode("pm1dec").InnerText;
					pmRA2 = node.SelectSingleNode("pm2RA").InnerText;
					pmdec2 = node.SelectSingleNode("pm2dec").InnerText;
					spectralType = node.SelectSingleNode("st").InnerText;

					ChartObjectsDataSets.wds[nbr].ObjectName = name;
					ChartObjectsDataSets.wds[nbr].ConstCode = constCode;
					ChartObjectsDataSets.wds[nbr].Name = name;
					ChartObjectsDataSets.wds[nbr].RA = calc.HmsToDecimal(raHours, raMins, raSecs);
					ChartObjectsDataSets.wds[nbr].Dec = calc.HmsToDecimal(decDegs, decMins, decSecs);
					ChartObjectsDataSets.wds[nbr].Mag1 = mag1;
					ChartObjectsDataSets.wds[nbr].Mag2 = mag2;
					ChartObjectsDataSets.wds[nbr].Separation1 = separation1;
					ChartObjectsDataSets.wds[nbr].Separation2 = separation2;
					ChartObjectsDataSets.wds[nbr].PA1 = pa1;
					ChartObjectsDataSets.wds[nbr].PA2 = pa2;
					ChartObjectsDataSets.wds[nbr].PMRA1 = pmRA1;
					ChartObjectsDataSets.wds[nbr].PMDec1 = pmdec1;
					ChartObjectsDataSets.wds[nbr].PMRA2 = pmRA2;
					ChartObjectsDataSets.wds[nbr].PMdec2 = pmdec2;
					ChartObjectsDataSets.wds[nbr].spectralType = spectralType;

					if (decSign == "-")
					{
						ChartObjectsDataSets.wds[nbr].Dec = -ChartObjectsDataSets.wds[nbr].Dec;
					}
				}

				ChartObjectsDataSets.WDSdoubleStarsTotal = nbr;
				ChartObjectsDataSets.WDSdoubleStarsLoaded = true;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message + "   " + nbr.ToString(), MethodBase.GetCurrentMethod().Name);
			}
		}


		/// <summary>
		/// Gets All  G2 stars list
		/// </summary>
		public void getAllG2VStarsAsChartData()
		{
			// Loads the G2V stars from fixed-format position strings. In the RA string, characters
			// 1-2 are the hours, 4-5 the minutes and everything from 7 on the seconds. In the Dec
			// string, character 0 is the sign and the same slots hold degrees, minutes and
			// seconds.
			try
			{
				if (ChartObjectsDataSets.G2VStarsLoaded)

					return;

				int nbr = 0;
				var doc = new XmlDocument();

				doc.Load(G2VStarsXMLFile);
				XmlNodeList elemList =
					doc.DocumentElement.SelectNodes("/G2Vstars/row");

				ChartObjectsDataSets.G2VStars = new ChartObjectsDataSets.AllG2Vstars[elemList.Count + 1 + 1];

				int raHrs;
				int decHrs;
				double raMins;
				double decMins;
				string decSign;

				foreach (XmlNode node in elemList)
				{
					nbr = nbr + 1;
					ChartObjectsDataSets.G2VStars[nbr].hip = node.SelectSingleNode("hip").InnerText;
					var ra = node.SelectSingleNode("raStr").InnerText;
					// raHrs and decHrs are reused as scratch variables: here decHrs holds the RA
					// minutes, and below raHrs holds the Dec degrees. The invariant culture makes
					// '.' the decimal separator whatever the system culture.
					raHrs = Convert.ToInt32(ra.Substring(1, 2), CultureInfo.InvariantCulture);
					decHrs = Convert.ToInt32(ra.Substring(4, 2), CultureInfo.InvariantCulture);
					raMins = Convert.ToDouble(ra.Substring(7), CultureInfo.InvariantCulture);
					ChartObjectsDataSets.G2VStars[nbr].RA = calc.HmsToDecimal(raHrs, decHrs, raMins);

					// For "-05 12 33.4", the sign is "-", degrees 05, minutes 12 and seconds 33.4.
					// A string too short to reach position 7 makes Substring or the number
					// conversion throw.
					var dec = node.SelectSingleNode("decStr").InnerText;
					decSign = dec.Substring(0, 1);
					raHrs = Convert.ToInt32(dec.Substring(1, 2), CultureInfo.InvariantCulture);
					decHrs = Convert.ToInt32(dec.Substring(4, 2), CultureInfo.InvariantCulture);
					decMins = Convert.ToDouble(dec.Substring(7), CultureInfo.InvariantCulture);
					ChartObjectsDataSets.G2VStars[nbr].Dec = calc.HmsToDecimal(raHrs, decHrs, decMins);

					if (decSign == "-")
						ChartObjectsDataSets.G2VStars[nbr].Dec = -ChartObjectsDataSets.G2VStars[nbr].Dec;

					ChartObjectsDataSets.G2VStars[nbr].Mag = Convert.ToDouble(node.SelectSingleNode("magV").InnerText);
					ChartObjectsDataSets.G2VStars[nbr].SpectralType = node.SelectSingleNode("spectralType").InnerText;
				}

				ChartObjectsDataSets.G2VStarsTotal = nbr;
				ChartObjectsDataSets.G2VStarsLoaded = true;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Gets All G2V Stars data as items that can be retreived through a list
		/// </summary>
		public List<G2VStars> getAllG2VStarsAsList(string pSortByCol = "ra", string pSortDirection = "ASC")
		{
			// Builds items from the G2V file, with decimal ra and dec added by the raStr and
			// decStr parsing in getXMLFileRAandDecValues. hip must be an integer. Returns null
			// after reporting an error.
			try
			{
				DataTable dt;
				var items = new List<G2VStars>();

				dt = getAllXMLDataAsDataTable(G2VStarsXMLFile, true);

				switch (pSortByCol)
				{
					case "hip":
						dt = sortDataTableByIntCol(dt, "hip", pSortDirection);
						break;

					case "ra":
						dt = sortDataTableByFloatCol(dt, "ra", pSortDirection);
						break;

					case "dec":
						dt = sortDataTableByFloatCol(dt, "dec", pSortDirection);
						break;

					case "magV":
						dt = sortDataTableByFloatCol(dt, "magV", pSortDirection);
						break;

					case "spectralType":
						dt.DefaultView.Sort = "spectralType " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					default:
						dt = sortDataTableByIntCol(dt, "ra", pSortDirection);
						break;
				}

				foreach (DataRow row in dt.Rows)
				{
					G2VStars item = new(
						Convert.ToInt32((row["hip"].ToString() ?? "")),
						Convert.ToString(row["raStr"]),
						Convert.ToString(row["decStr"]),
						Convert.ToSingle(row["magV"]),
						Convert.ToString(row["spectralType"])
					);
					items.Add(item);
				}
				dt.Dispose();
				return items;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}

			return null;
		}

		/// <summary>
		/// Gets all stars as chart data
		/// </summary>
		public void getAllStarsAsChartData()
		{
			// Streams the magnitude 9 star file with XmlReader, after counting its row elements to
			// size the array. Every row start tag advances seq and resets that slot to defaults,
			// and the child elements that follow write into the same slot. Children of a row must
			// therefore come after its start tag.
			try
			{
				int seq = 0;
				string currLetter = "";
				if (ChartObjectsDataSets.starsMag9.StarsLoaded)

					return;

				// Counting loads the file once as a full document. If that fails it returns 0, the
				// array gets only one slot and the first row overflows it, so the load stops with
				// the flag unset.
				int totalElements = countXMLelements(starsXMLFile, "row");


				ChartObjectsDataSets.starsMag9.pos = new ChartObjectsDataSets.AllStarPositions[totalElements + 1];

				using (XmlReader rdr = XmlReader.Create(starsXMLFile))
				{
					while (rdr.Read())
					{
						if (rdr.IsStartElement())
						{
							if (rdr.Name.ToString(CultureInfo.InvariantCulture) == "row")
							{
								seq++;
								ChartObjectsDataSets.starsMag9.pos[seq].ID = "";
								ChartObjectsDataSets.starsMag9.pos[seq].RA = 0.0;
								ChartObjectsDataSets.starsMag9.pos[seq].Dec = 0.0;
								ChartObjectsDataSets.starsMag9.pos[seq].Name = "";
								ChartObjectsDataSets.starsMag9.pos[seq].SpectralType = "";
								ChartObjectsDataSets.starsMag9.pos[seq].skyscanAlignYN = "N";
								ChartObjectsDataSets.starsMag9.pos[seq].Notes = "";
								ChartObjectsDataSets.starsMag9.pos[seq].MagVisual = 0.0;
								ChartObjectsDataSets.starsMag9.pos[seq].constCode = "";
								ChartObjectsDataSets.starsMag9.pos[seq].AbsMag = "";
								ChartObjectsDataSets.starsMag9.pos[seq].lx200AlignNbr = 0;
								ChartObjectsDataSets.starsMag9.pos[seq].varMaxMag = 0;
								ChartObjectsDataSets.starsMag9.pos[seq].varMinMag = "";
								ChartObjectsDataSets.starsMag9.pos[seq].varPeriod = "";
								ChartObjectsDataSets.starsMag9.pos[seq].varType = "";
							}

							// The switch also sees the row element itself, which no case matches.
							// Unknown child elements are ignored.
							switch (rdr.Name.ToString(CultureInfo.InvariantCulture) ?? "")
							{
								case "hip":
									ChartObjectsDataSets.starsMag9.pos[seq].ID = rdr.ReadElementContentAsString() ?? "";
									break;

								case "ra":
									ChartObjectsDataSets.starsMag9.pos[seq].RA = rdr.ReadElementContentAsFloat();
									break;

								case "dec":
									ChartObjectsDataSets.starsMag9.pos[seq].Dec = rdr.ReadElementContentAsFloat();
									break;

								// Letters are appended: a second letter element, or a letter that
								// follows a name, is joined with ", ". For letter X after name Y,
								// the result is "Y, X".
								case "letter":
									currLetter = rdr.ReadElementContentAsString().Trim() ?? "";
									if (currLetter.Length > 0)
									{
										if (ChartObjectsDataSets.starsMag9.pos[seq].Name.Length > 0)
										{
											ChartObjectsDataSets.starsMag9.pos[seq].Name = ChartObjectsDataSets.starsMag9.pos[seq].Name + ", "
													+ currLetter;
										}
										else
										{
											ChartObjectsDataSets.starsMag9.pos[seq].Name = currLetter;
										}
									}

									break;

								// A name replaces what is there, unless Name already holds a
								// letter and StarChartsShowStarNamesAndBayer is on. In that case
								// the letter goes in parentheses: letter X followed by name Y
								// gives "Y (X)", or just "Y" with the setting off.
								case "name":
									currLetter = rdr.ReadElementContentAsString().Trim() ?? "";
									if (currLetter.Length > 0)
									{
										if (ChartObjectsDataSets.starsMag9.pos[seq].Name.Length > 0 && globalSettings.StarChartsShowStarNamesAndBayer)
										{
											ChartObjectsDataSets.starsMag9.pos[seq].Name = currLetter + " ("
													+ ChartObjectsDataSets.starsMag9.pos[seq].Name + ")";
										}
										else
										{
											ChartObjectsDataSets.starsMag9.pos[seq].Name = currLetter;
										}
									}

									break;

								case "spectralType":
									ChartObjectsDataSets.starsMag9.pos[seq].SpectralType = rdr.ReadElementContentAsString() ?? "";
									break;

								case "skyscanAlignYN":
									ChartObjectsDataSets.starsMag9.pos[seq].skyscanAlignYN = rdr.ReadElementContentAsString() ?? "";
									break;

								case "notes":
									ChartObjectsDataSets.starsMag9.pos[seq].Notes = rdr.ReadElementContentAsString() ?? "";
									break;

								case "magV":
									ChartObjectsDataSets.starsMag9.pos[seq].MagVisual = rdr.ReadElementContentAsFloat();
									break;

								case "ConstCode":
									// Constellation codes are upper-cased with the invariant
									// culture, so comparisons with other catalogs do not depend on
									// the system culture or on the case used in the file.
									ChartObjectsDataSets.starsMag9.pos[seq].constCode = rdr.ReadElementContentAsString().ToUpper(CultureInfo.InvariantCulture) ?? "";
									break;

								case "magAbs":
									ChartObjectsDataSets.starsMag9.pos[seq].AbsMag = rdr.ReadElementContentAsString().ToUpper(CultureInfo.InvariantCulture) ?? "";
									break;
							}
						}
					}
				}

				ChartObjectsDataSets.starsMag9.StarsLoaded = true;
				ChartObjectsDataSets.starsMag9.TotalStars = seq;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Reads the whole star file into a DataTable without added columns, since it already has
		/// ra and dec, and builds one item per row in file order. Magnitudes are rounded to two
		/// decimals after passing through float, so "8.456" gives 8.46. Returns null after
		/// reporting an error.
		/// </summary>
		public List<ChartStarsList> getAllStarsAsFilteredList( )
		{
			try
			{
				var items = new List<ChartStarsList>();

				DataTable allData = getAllXMLDataAsDataTable(starsXMLFile);
				foreach (DataRow row in allData.Rows)
				{
					ChartStarsList item = new ChartStarsList(
						(row["hip"].ToString() ?? ""),
						Math.Round((double)(Convert.ToSingle((row["magV"].ToString() ?? ""))), 2),
						(row["spectralType"].ToString() ?? ""),
						Convert.ToDouble(row["ra"]),
						Convert.ToDouble(row["dec"]),
						"",
						(row["notes"].ToString() ?? ""),
						(row["name"].ToString() ?? ""));
					items.Add(item);
				}
				return items;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}

			return null;
		}

		public void getAllNGCFinestAsChartData(bool pForceReload = false)
		{
			try
			{
				int seq = 0;
				// pForceReload reloads after writeNGCFinestDStoXML has changed the file. Rows go
				// into NGCFinest.pos from index 1.
				if (ChartObjectsDataSets.NGCFinest.NGCFinestLoaded == false | pForceReload)
				{
					var doc = new XmlDocument();
					doc.Load(NGCFinestXMLFile);
					XmlNodeList elemList =
						doc.DocumentElement.SelectNodes("/ngcfinest_table/row");

					string ic, id, constellation, name, size, messier, caldwell, remarks, objtype;
					int raHrs;
					int raMins;
					double raSecs;
					int decHrs;
					int decMins;
					double decSecs;
					string decSign, temp;

					ChartObjectsDataSets.NGCFinest.pos = new ChartObjectsDataSets.AllNGCFinestPositions[elemList.Count + 1 + 1];

					foreach (XmlNode node in elemList)
					{
						seq++;
						ic = node.SelectSingleNode("ngcoric").InnerText;
						id = node.SelectSingleNode("nbr").InnerText;
						constellation = node.SelectSingleNode("ConstCode").InnerText.ToUpper(CultureInfo.InvariantCulture);
						objtype = node.SelectSingleNode("type").InnerText.Trim();
						raHrs = Convert.ToInt32(node.SelectSingleNode("RAhrs").InnerText);
						raMins = Convert.ToInt32(node.SelectSingleNode("RAmins").InnerText);
						raSecs = Convert.ToDouble(node.SelectSingleNode("RAsecs").InnerText);
						decSign = node.SelectSingleNode("DecSign").InnerText;
						decHrs = Convert.ToInt32(node.SelectSingleNode("DecDegs").InnerText);
						decMins = Convert.ToInt32(node.SelectSingleNode("DecMins").InnerText);
						decSecs = Convert.ToDouble(node.SelectSingleNode("DecSecs").InnerText);
						name = xmlGetOptionalNodeValue(node, "name");
						size = xmlGetOptionalNodeValue(node, "size");
						caldwell = xmlGetOptionalNodeValue(node, "CaldwellNbr");
						messier = xmlGetOptionalNodeValue(node, "MsrNbr");
						remarks = xmlGetOptionalNodeValue(node, "notes");

						ChartObjectsDataSets.NGCFinest.pos[seq].ngcoric = ic;
						ChartObjectsDataSets.NGCFinest.pos[seq].id = id;
						ChartObjectsDataSets.NGCFinest.pos[seq].ConstCode = constellation;
						ChartObjectsDataSets.NGCFinest.pos[seq].name = name;
						ChartObjectsDataSets.NGCFinest.pos[seq].chartObjectType = objtype;
						ChartObjectsDataSets.NGCFinest.pos[seq].RA = calc.HmsToDecimal(raHrs, raMins, raSecs);
						// Math.Abs makes the degree part unsigned, so only DecSign sets the sign.
						// A row holding -5 in DecDegs and "-" in DecSign still ends up negative
						// only once.
						ChartObjectsDataSets.NGCFinest.pos[seq].Dec = calc.HmsToDecimal(Math.Abs(decHrs), decMins, decSecs);
						ChartObjectsDataSets.NGCFinest.pos[seq].size = size;
						ChartObjectsDataSets.NGCFinest.pos[seq].maxSizeArcMins = getDSOMaxSize(ref size);
						ChartObjectsDataSets.NGCFinest.pos[seq].CaldwellNbr = caldwell;
						ChartObjectsDataSets.NGCFinest.pos[seq].MsrNbr = messier;
						ChartObjectsDataSets.NGCFinest.pos[seq].remarks = remarks;

						if (decSign == "-")
							ChartObjectsDataSets.NGCFinest.pos[seq].Dec = -ChartObjectsDataSets.NGCFinest.pos[seq].Dec;

						// magV is optional. A blank or missing value becomes 0.0, so a zero
						// magnitude and an unknown one look alike.
						temp = xmlGetOptionalNodeValue(node, "magV");

						if (temp.Length > 0)
							ChartObjectsDataSets.NGCFinest.pos[seq].Magnitude = Convert.ToDouble(temp);
						else
							ChartObjectsDataSets.NGCFinest.pos[seq].Magnitude = 0.0;
					}

					ChartObjectsDataSets.NGCFinest.Total = seq;
					ChartObjectsDataSets.NGCFinest.NGCFinestLoaded = true;
				}
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Streams the NGC 2021 file into NGC2021.pos and keeps only the rows allowed by
		/// NGCShowNGCorICorBoth ("NGC", "IC" or "BOTH", in any case). A row is judged when the next
		/// row starts, once all its children are read; the last row is judged after the loop. A
		/// rejected row gives its slot back through seq--, so the next row overwrites it. Any other
		/// setting value rejects every row.
		/// </summary>
		public void getAllNGC2021AsChartData()
		{
			try
			{
				int seq = 0;
				int totalNGC2021NGC = 0;
				int totalNGC2021IC = 0;
				EvroRio.NGC2021 ngc= new NGC2021();
				string decSign ="";
				int raHrs = 0;
				int raMins = 0;
				double raSecs;
				int decHrs = 0;
				int decMins = 0;
				double decSecs;
				// The setting is read once, so a change made while loading does not affect this
				// pass.
				var ngcType = globalSettings.NGCShowNGCorICorBoth;

				if (ChartObjectsDataSets.NGC2021.NGC2021Loaded)
				{
					return;
				}

				// getNGC2021Description looks each Status up in the type descriptions.
				getAllNGC2021Types();

				// Sized for every row in the file before filtering. The array is trimmed at the
				// end.
				int totalElements = countXMLelements(NGC2021XMLFile, "row");

				ChartObjectsDataSets.NGC2021.pos = new ChartObjectsDataSets.AllNGC2021Positions[totalElements + 1];
				using (XmlReader rdr = XmlReader.Create(NGC2021XMLFile))
					while (rdr.Read())
					{
						if (rdr.IsStartElement())
						{
							if (rdr.Name.ToString(CultureInfo.InvariantCulture) == "row")
							{
								if (seq > 0)
								{
									if ((ngcType.ToUpper(CultureInfo.InvariantCulture) == "NGC" && ChartObjectsDataSets.NGC2021.pos[seq].NGCorIC == "N") ||
											(ngcType.ToUpper(CultureInfo.InvariantCulture) == "IC" && ChartObjectsDataSets.NGC2021.pos[seq].NGCorIC == "I") ||
											ngcType.ToUpper(CultureInfo.InvariantCulture) == "BOTH")
									{
										// Only kept rows get a description built.
										// getNGC2021Description takes the array index, so the row
										// must already sit in its final slot.
										ChartObjectsDataSets.NGC2021.pos[seq].desc = ngc.getNGC2021Description(seq);
									}
									else
									{
										// Takes back the count added when this row's ngcoric was
										// read. Any value other than "N" was counted as IC, so it
										// is taken back from IC here.
										if (ChartObjectsDataSets.NGC2021.pos[seq].NGCorIC == "N")
										{
											totalNGC2021NGC--;
										}
										else
										{
											totalNGC2021IC--;
										}
										seq--;
									}
								}

								seq++;

								// Clearing the slot matters because a rejected row leaves its old
								// values there, and a new row may not have every element.
								ChartObjectsDataSets.NGC2021.pos[seq].NGCorIC = "";
								ChartObjectsDataSets.NGC2021.pos[seq].no = "";
								ChartObjectsDataSets.NGC2021.pos[seq].Extension = "";
								ChartObjectsDataSets.NGC2021.pos[seq].Components = "";
								ChartObjectsDataSets.NGC2021.pos[seq].ConstCode = "";
								ChartObjectsDataSets.NGC2021.pos[seq].Status = 0;
								ChartObjectsDataSets.NGC2021.pos[seq].RA = 0;
								ChartObjectsDataSets.NGC2021.pos[seq].Dec = 0;
								ChartObjectsDataSets.NGC2021.pos[seq].BMAG = 0;
								ChartObjectsDataSets.NGC2021.pos[seq].VMAG = 0;
								ChartObjectsDataSets.NGC2021.pos[seq].BminusV = 0;
								ChartObjectsDataSets.NGC2021.pos[seq].SurfaceBrightness = 0;
								ChartObjectsDataSets.NGC2021.pos[seq].Xsize = 0;
								ChartObjectsDataSets.NGC2021.pos[seq].Xsize = 0;
								ChartObjectsDataSets.NGC2021.pos[seq].maxSizeArcMins = -99;
								ChartObjectsDataSets.NGC2021.pos[seq].PA = 0;
								ChartObjectsDataSets.NGC2021.pos[seq].Type = "";
								ChartObjectsDataSets.NGC2021.pos[seq].chartObjectType = "";
								ChartObjectsDataSets.NGC2021.pos[seq].redShift = 0;
								ChartObjectsDataSets.NGC2021.pos[seq].DistMPC = 0;
								ChartObjectsDataSets.NGC2021.pos[seq].MD = 0;
								ChartObjectsDataSets.NGC2021.pos[seq].ID = "";
								ChartObjectsDataSets.NGC2021.pos[seq].desc = "";
							}

							string currId;
							switch (rdr.Name.ToString(CultureInfo.InvariantCulture))
							{
								// The NGC and IC totals are counted as rows are read and corrected
								// when a row is rejected.
								case "ngcoric":
									ChartObjectsDataSets.NGC2021.pos[seq].NGCorIC = rdr.ReadElementContentAsString();

									if (ChartObjectsDataSets.NGC2021.pos[seq].NGCorIC == "N")
									{
										totalNGC2021NGC++;
									}
									else
									{
										totalNGC2021IC++;
									}
									break;

								case "nbr":
									ChartObjectsDataSets.NGC2021.pos[seq].no = rdr.ReadElementContentAsString();
									break;

								case "Extension":
									ChartObjectsDataSets.NGC2021.pos[seq].Extension = rdr.ReadElementContentAsString();
									break;

								case "Status":
									ChartObjectsDataSets.NGC2021.pos[seq].Status = rdr.ReadElementContentAsInt();
									break;

								case "ConstCode":
									ChartObjectsDataSets.NGC2021.pos[seq].ConstCode = rdr.ReadElementContentAsString().ToUpper(CultureInfo.InvariantCulture);
									break;

								case "RAhrs":
									raHrs = rdr.ReadElementContentAsInt();
									break;

								case "RAmins":
									raMins = rdr.ReadElementContentAsInt();
									break;

								// RA is computed when RAsecs arrives, using the hours and minutes
								// read before it, so those elements must come before RAsecs in
								// each row. raHrs and raMins carry over from the previous row if a
								// row lacks them.
								case "RAsecs":
									raSecs = rdr.ReadElementContentAsFloat();
									ChartObjectsDataSets.NGC2021.pos[seq].RA = calc.HmsToDecimal(raHrs, raMins, raSecs);
									break;

								case "DecSign":
									decSign = rdr.ReadElementContentAsString();
									break;

								case "DecDegs":
									decHrs = rdr.ReadElementContentAsInt();
									break;

								case "DecMins":
									decMins = rdr.ReadElementContentAsInt();
									break;

								// Declination works the same way: DecSign, DecDegs and DecMins
								// must come before DecSecs, and decSign keeps the previous row's
								// value if a row has none.
								case "DecSecs":
									decSecs = rdr.ReadElementContentAsFloat();
									ChartObjectsDataSets.NGC2021.pos[seq].Dec = calc.HmsToDecimal(decHrs, decMins, decSecs);

									if (decSign == "-") ChartObjectsDataSets.NGC2021.pos[seq].Dec = -ChartObjectsDataSets.NGC2021.pos[seq].Dec;
									break;

								case "BMAG":
									ChartObjectsDataSets.NGC2021.pos[seq].BMAG = rdr.ReadElementContentAsFloat();
									break;

								case "VMAG":
									ChartObjectsDataSets.NGC2021.pos[seq].VMAG = rdr.ReadElementContentAsFloat();
									break;

								case "B-V":
									ChartObjectsDataSets.NGC2021.pos[seq].BminusV = rdr.ReadElementContentAsFloat();
									break;

								case "SurfaceBrightness":
									ChartObjectsDataSets.NGC2021.pos[seq].SurfaceBrightness = rdr.ReadElementContentAsFloat();
									break;

								case "Xsize":
									ChartObjectsDataSets.NGC2021.pos[seq].Xsize = rdr.ReadElementContentAsFloat();
									break;

								// The size is rebuilt as "XxY" text from the two floats and passed
								// to getDSOMaxSize, so Xsize must be read before Ysize.
								// maxSizeArcMins stays at -99 from the reset when Ysize is absent.
								case "Ysize":
									ChartObjectsDataSets.NGC2021.pos[seq].Ysize = rdr.ReadElementContentAsFloat();
									var size = ChartObjectsDataSets.NGC2021.pos[seq].Xsize.ToString() + "x" + ChartObjectsDataSets.NGC2021.pos[seq].Ysize.ToString();
									ChartObjectsDataSets.NGC2021.pos[seq].maxSizeArcMins = getDSOMaxSize(ref size);	
									break;

								case "PA":
									ChartObjectsDataSets.NGC2021.pos[seq].PA = rdr.ReadElementContentAsInt();
									break;

								case "type":
									ChartObjectsDataSets.NGC2021.pos[seq].Type = rdr.ReadElementContentAsString().Trim();
									break;

								case "objtype":
									ChartObjectsDataSets.NGC2021.pos[seq].chartObjectType = rdr.ReadElementContentAsString().Trim();
									break;

								case "redShift":
									ChartObjectsDataSets.NGC2021.pos[seq].redShift = rdr.ReadElementContentAsFloat();
									break;

								case "DistMPC":
									ChartObjectsDataSets.NGC2021.pos[seq].DistMPC = rdr.ReadElementContentAsFloat();
									break;

								case "MD":
									ChartObjectsDataSets.NGC2021.pos[seq].MD = rdr.ReadElementContentAsFloat();
									break;

								// ID1 starts the identifier text, and ID2 to ID11 append further
								// lines separated by CRLF. An empty ID keeps what is there; if ID1
								// is empty, the text begins with a line break.
								case "ID1":
									currId = (rdr.ReadElementContentAsString() ?? "").Trim();
									if (currId.Length > 0)
									{
										ChartObjectsDataSets.NGC2021.pos[seq].ID = currId;
									}

									break;

								case "ID2":
								case "ID3":
								case "ID4":
								case "ID5":
								case "ID6":
								case "ID7":
								case "ID8":
								case "ID9":
								case "ID10":
								case "ID11":
									currId = (rdr.ReadElementContentAsString() ?? "").Trim();
									if (currId.Length > 0)
										ChartObjectsDataSets.NGC2021.pos[seq].ID = ChartObjectsDataSets.NGC2021.pos[seq].ID + "\r\n" + currId;
									break;
							}
						}
					}

				// The last row has no following row start, so it is judged here with the same
				// rule.
				if (seq > 0)
				{
					if ((ngcType.ToUpper(CultureInfo.InvariantCulture) == "NGC" && ChartObjectsDataSets.NGC2021.pos[seq].NGCorIC == "N") ||
							(ngcType.ToUpper(CultureInfo.InvariantCulture) == "IC" && ChartObjectsDataSets.NGC2021.pos[seq].NGCorIC == "I") ||
							ngcType.ToUpper(CultureInfo.InvariantCulture) == "BOTH")
					{
						ChartObjectsDataSets.NGC2021.pos[seq].desc = ngc.getNGC2021Description(seq);
					}
					else
					{
						if (ChartObjectsDataSets.NGC2021.pos[seq].NGCorIC == "N")
						{
							totalNGC2021NGC--;
						}
						else
						{
							totalNGC2021IC--;
						}
						seq--;
					}
				}

				ChartObjectsDataSets.NGC2021.Total = seq;
				ChartObjectsDataSets.NGC2021.totalNGC2021NGC = totalNGC2021NGC;
				ChartObjectsDataSets.NGC2021.totalNGC2021IC = totalNGC2021IC;
				ChartObjectsDataSets.NGC2021.NGC2021Loaded = true;
				// Trims the array to the kept rows plus index 0 and one spare slot. Total is the
				// last valid index.
				Array.Resize(ref ChartObjectsDataSets.NGC2021.pos, seq + 1 + 1);
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Loads the NGC 2021 type descriptions, keyed by the Status code of each object, from index 1.
		/// </summary>
		public void getAllNGC2021Types()
		{
			// The types go into a local array first, and the shared NGC2021Types field is replaced
			// only after every entry is filled. Readers therefore switch from the old array
			// straight to the complete new one.
			try
			{
				if (ChartObjectsDataSets.NGC2021TypeLoaded)
					return;

				var doc = new XmlDocument();

				doc.Load(NGC2021TypesXMLFile);
				XmlNodeList elemList = doc.DocumentElement.SelectNodes("/ngc_types_table/object");

				var types = new ChartObjectsDataSets.NGC2021Type[elemList.Count + 1];
				int seq = 0;

				foreach (XmlNode node in elemList)
				{
					seq++;
					types[seq].code = node.SelectSingleNode("code").InnerText;
					types[seq].Description = node.SelectSingleNode("description").InnerText;
				}

				ChartObjectsDataSets.NGC2021Types = types;
				ChartObjectsDataSets.totalNGC2021Type = seq;
				ChartObjectsDataSets.NGC2021TypeLoaded = true;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}
		}

		/// <summary>
		/// Loads the whole document just to count the elements with this tag name at any depth, not
		/// only direct children of the root. Returns 0 after reporting an error, and callers use
		/// the result as an array size.
		/// </summary>
		private int countXMLelements(string pXMLFileName, string pElementName)
		{
			try
			{
				var doc = new XmlDocument();

				doc.Load(pXMLFileName);
				
				return doc.GetElementsByTagName(pElementName).Count;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				return 0;
			}
		}

		/// <summary>
		/// Retrieves All data of a selected XML data source
		/// </summary>
		/// <param name="pXMLFile"></param>
		/// <param name="pIncludesRADec">True to get decimal values for RA and Dec based on existing columns</param>
		/// <returns></returns>
		public DataTable getAllXMLDataAsDataTable(string pXMLFile, bool pIncludesRADec = false)
		{
			// Reads the XML with schema inference, so every column comes back as text, and returns
			// the first table, or null when the file has none. With pIncludesRADec, float ra and
			// dec columns are appended and filled row by row by getXMLFileRAandDecValues; files it
			// does not recognise keep 0 in both. Errors are reported and rethrown.
			try
			{
				using (var ds = new DataSet())
				{
					ds.ReadXml(pXMLFile);
					if (ds.Tables.Count == 0)
						return null;

					DataTable dt = ds.Tables[0];

					// Adding a column whose name already exists throws, so pIncludesRADec may only
					// be true for files whose rows have no ra or dec element.
					if (pIncludesRADec)
					{
						dt.Columns.Add("ra", typeof(float));
						dt.Columns.Add("dec", typeof(float));

						foreach (DataRow row in dt.Rows)
						{
							float ra = 0;
							float dec = 0;
							getXMLFileRAandDecValues(pXMLFile, row, ref ra, ref dec);
							row["ra"] = ra;
							row["dec"] = dec;
						}
					}

					return dt;
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}

		/// <summary>
		/// Retrieves selected RA and Dec values of an xml file when the XML data does not contain a specific element name for it
		/// </summary>
		/// <param name="pXMLFile"></param>
		/// <param name="pRow"></param>
		/// <param name="pRA"></param>
		/// <param name="pDec"></param>
		private void getXMLFileRAandDecValues(string pXMLFile, DataRow pRow, ref float pRA, ref float pDec)
		{
			// Chooses the parsing rule by which catalog file the path names. Catalogs with
			// separate seconds fields use them directly. The brightest and best double star files
			// hold decimal minutes, which are split into whole minutes and seconds. The G2V file
			// holds fixed-format position strings. The outputs start at 0, so a file in none of
			// the groups yields 0 for both.
			int raHr = 0, raMin = 0, decHr = 0, decMin = 0;
			double raSec = 0.0, decSec = 0.0;

			try
			{
				pRA = 0;
				pDec = 0;
				// The path is matched by string equality against the class's own path fields.
				if (pXMLFile == NGCFinestXMLFile | pXMLFile == BrightQuasarsXMLFile | pXMLFile == MessierXMLFile | pXMLFile == CaldwellXMLFile |
						pXMLFile == NGC2021XMLFile | pXMLFile == variableStarsBestXMLFile)
				{
					raHr = Convert.ToInt32(pRow["RAhrs"]);
					raMin = Convert.ToInt32(pRow["RAmins"]);
					raSec = Convert.ToDouble(pRow["RAsecs"]);
					decHr = Convert.ToInt32(pRow["DecDegs"]);
					decMin = Convert.ToInt32(pRow["DecMins"]);
					decSec = Convert.ToDouble(pRow["DecSecs"]);
					pRA = (float)calc.HmsToDecimal(raHr, raMin, raSec);
					pDec = (float)calc.HmsToDecimal(decHr, decMin, decSec);

					if (pRow["DecSign"].ToString().Trim() == "-")
						pDec = -pDec;
				}

				// For RAmins "12.5", raMin becomes 12, and GetFractionalAsSeconds supplies the
				// seconds from the full value.
				if (pXMLFile == BrightestStarsXMLFile | pXMLFile == doubleStarsBestXMLFile)
				{
					raHr = Convert.ToInt32(pRow["RAhrs"]);
					raMin = (int)Math.Floor(Convert.ToDecimal(pRow["RAmins"]));
					raSec = calc.GetFractionalAsSeconds(Convert.ToDouble(pRow["RAmins"]));
					decHr = Convert.ToInt32(pRow["DecDegs"]);
					decMin = (int)Math.Floor(Convert.ToDecimal(pRow["DecMins"]));
					decSec = calc.GetFractionalAsSeconds(Convert.ToDouble(pRow["DecMins"]));
					pRA = (float)calc.HmsToDecimal(raHr, raMin, raSec);
					pDec = (float)calc.HmsToDecimal(decHr, decMin, decSec);

					if (pRow["DecSign"].ToString().Trim() == "-")
						pDec = -pDec;
				}

				if (pXMLFile == G2VStarsXMLFile)
				{
					string rastr = (string)pRow["raStr"];
					raHr = Convert.ToInt32(rastr.Substring(1, 2), CultureInfo.InvariantCulture);
					raMin = Convert.ToInt32(rastr.Substring(4, 2), CultureInfo.InvariantCulture);
					raSec = Convert.ToDouble(rastr.Substring(7), CultureInfo.InvariantCulture);
					pRA = (float)calc.HmsToDecimal(raHr, raMin, raSec);
					string decstr = (string)pRow["decStr"];
					string decSign = decstr.Substring(0, 1);
					decHr = Convert.ToInt32(decstr.Substring(1, 2), CultureInfo.InvariantCulture);
					decMin = Convert.ToInt32(decstr.Substring(4, 2), CultureInfo.InvariantCulture);
					decSec = Convert.ToDouble(decstr.Substring(7), CultureInfo.InvariantCulture);
					pDec = (float)calc.HmsToDecimal(decHr, decMin, decSec);

					if (decSign == "-")
						pDec = -pDec;
				}
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}

		/// <summary>
		/// Reads the NGC 2021 file fresh with ra and dec added, sorts and filters it, and builds a
		/// description for each remaining row through getNGC2021Description. The type table is
		/// loaded first, as the chart loader also does before building descriptions.
		/// </summary>
		public List<NGCList> getAllNGC2021AsFilteredList(string pNbr = "", string pNGCorIC = "", string pConstCode = "",
			string pTypeCode = "", string pSortByCol = "nbr", string pSortDirection = "ASC")
		{
			try
			{
				DataTable dt;
				DataTable dtFiltered;
				string filter = "";
				string size;
				NGC2021 ngc = new NGC2021();

				var items = new List<NGCList>();

				getAllNGC2021Types();
				dt = getAllXMLDataAsDataTable(NGC2021XMLFile, true);

				switch (pSortByCol)
				{
					case "nbr":
						dt = sortDataTableByIntCol(dt, "nbr", pSortDirection);
						break;

					case "type":
						dt.DefaultView.Sort = "type " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "ConstCode":
						dt.DefaultView.Sort = "ConstCode " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "ra":
						dt = sortDataTableByFloatCol(dt, "ra", pSortDirection);
						break;

					case "dec":
						dt = sortDataTableByFloatCol(dt, "dec", pSortDirection);
						break;

					// The magV choice is mapped to the VMAG column of this file.
					case "magV":
						dt = sortDataTableByFloatCol(dt, "VMAG", pSortDirection);
						break;

					default:
						dt = sortDataTableByIntCol(dt, "nbr", pSortDirection);
						break;
				}

				if (pNbr.Length > 0)
					filter = "nbr = '" + pNbr + "'";

				// "N" or "NGC" keeps NGC rows, and "I" or "IC" keeps IC rows. An empty value, or
				// "BOTH" in any case, adds no condition.
				if (pNGCorIC.Length > 0 && pNGCorIC.ToUpper() != "BOTH")
				{
					filter = (filter.Length > 0 ? filter + " AND " : filter);
					if ((pNGCorIC == "N") | (pNGCorIC == "NGC"))
						filter = filter + "ngcoric = 'N'";
					if ((pNGCorIC == "I") | (pNGCorIC == "IC"))
						filter = filter + "ngcoric = 'I'";
				}

				if (pConstCode.Length > 0)
				{
					filter = (filter.Length > 0 ? filter + " AND " : filter);
					filter = filter + "ConstCode = '" + pConstCode + "'";
				}

				// The type filter matches the objtype column here, not type.
				if (pTypeCode.Length > 0)
				{
					filter = (filter.Length > 0 ? filter + " AND " : filter);
					filter = filter + "objtype = '" + pTypeCode + "'";
				}

				using (var dv = new DataView(dt, filter, "", DataViewRowState.CurrentRows))
				{
					dtFiltered = dv.ToTable();
				}

				foreach (DataRow row in dtFiltered.Rows)
				{
					// The size text is the Xsize value alone, or "XxY" when a Ysize is present.
					size = (row["Xsize"].ToString() ?? "");
					if ((row["Ysize"].ToString() ?? "").Length > 0)
						size = size + "x" + row["Ysize"].ToString();

					var description = ngc.getNGC2021Description(row);
					NGCList item = new NGCList(
																 Convert.ToInt32(row["nbr"].ToString() ?? ""),
																 row["objtype"].ToString(),
																 row["ConstCode"].ToString().ToUpper(CultureInfo.InvariantCulture) ?? "",
																 row["VMAG"].ToString().Trim(),
																 "N",
																 Convert.ToInt32(row["RAhrs"].ToString() ?? ""),
																 Convert.ToInt32(row["RAmins"].ToString() ?? ""),
																 Convert.ToDouble(row["RAsecs"].ToString() ?? ""),
																 Convert.ToInt32(row["DecDegs"].ToString() ?? ""),
																 row["DecSign"].ToString() ?? "",
																 Convert.ToInt32(row["DecMins"].ToString() ?? ""),
																 Convert.ToDouble(row["DecSecs"].ToString() ?? ""),
																 size ?? "",
																 description ?? "",
																 row["ngcoric"].ToString() ?? "",
																 "", ""
																 );
					items.Add(item);
				}

				return items;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}

		/// <summary>
		/// Gets NGC Finest Data based on selected search critera
		/// </summary>
		/// <param name="pNbr">Nbr of Ojbect</param>
		/// <param name="pNGCorIC"></param>
		/// <param name="pConstCode"></param>
		/// <param name="pTypeCode"></param>
		/// <param name="pSortByCol"></param>
		/// <param name="pSortDirection"></param>
		/// <returns></returns>
		public List<NGCList> getAllNGCFinestAsFilteredList(string pNbr = "", string pNGCorIC = "", string pConstCode = "",
			string pTypeCode = "", string pSortByCol = "nbr", string pSortDirection = "ASC")
		{
			// Follows the same steps for the NGC finest file, with the type filter on the type
			// column. Messier and Caldwell numbers are passed through as text.
			try
			{
				DataTable dt;
				DataTable dtFiltered;
				string filter = "";

				var items = new List<NGCList>();

				dt = getAllXMLDataAsDataTable(NGCFinestXMLFile, true);

				switch (pSortByCol)
				{
					case "nbr":
						dt = sortDataTableByIntCol(dt, "nbr", pSortDirection);
						break;

					case "type":
						dt.DefaultView.Sort = "type " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "ConstCode":
						dt.DefaultView.Sort = "ConstCode " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					// MsrNbr and CaldwellNbr sort as text, so ascending order puts "110" before
					// "20".
					case "MsrNbr":
						dt.DefaultView.Sort = "MsrNbr " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "CaldwellNbr":
						dt.DefaultView.Sort = "CaldwellNbr " + pSortDirection;
						dt = dt.DefaultView.ToTable();
						break;

					case "ra":
						dt = sortDataTableByFloatCol(dt, "ra", pSortDirection);
						break;

					case "dec":
						dt = sortDataTableByFloatCol(dt, "dec", pSortDirection);
						break;

					case "magV":
						dt = sortDataTableByFloatCol(dt, "magV", pSortDirection);
						break;

					default:
						dt = sortDataTableByIntCol(dt, "nbr", pSortDirection);
						break;
				}

				if (pNbr.Length > 0)
					filter = "nbr = '" + pNbr + "'";

				if (pNGCorIC.Length > 0 && pNGCorIC.ToUpper() != "BOTH")
				{
					filter = (filter.Length > 0 ? filter + " AND " : filter);
					if ((pNGCorIC == "N") | pNGCorIC == "NGC")
						filter = filter + "ngcoric = 'N'";
					if ((pNGCorIC == "I") | (pNGCorIC == "IC"))
						filter = filter + "ngcoric = 'I'";
				}

				if (pConstCode.Length > 0)
				{
					filter = (filter.Length > 0 ? filter + " AND " : filter);
					filter = filter + "ConstCode = '" + pConstCode + "'";
				}

				if (pTypeCode.Length > 0)
				{
					filter = (filter.Length > 0 ? filter + " AND " : filter);
					filter = filter + "type = '" + pTypeCode + "'";
				}

				using (var dv = new DataView(dt, filter, "", DataViewRowState.CurrentRows))
				{
					dtFiltered = dv.ToTable();
				}

				foreach (DataRow row in dtFiltered.Rows)
				{
					NGCList item = new NGCList(
						Convert.ToInt32(row["nbr"]),
						Convert.ToString(row["type"]),
						Convert.ToString(row["ConstCode"]),
						row["magV"].ToString().Trim(),
						"",
						Convert.ToInt32(row["RAhrs"]),
						Convert.ToInt32(row["RAmins"]),
						Convert.ToDouble(row["RAsecs"]),
						Convert.ToInt32(row["DecDegs"]),
						Convert.ToString(row["DecSign"]),
						Convert.ToInt32(row["DecMins"]),
						Convert.ToDouble(row["DecSecs"]),
						Convert.ToString(row["size"]),
						Convert.ToString(row["notes"]),
						Convert.ToString(row["ngcoric"]),
						(row["MsrNbr"].ToString() ?? ""),
						(row["CaldwellNbr"].ToString() ?? "")
					);
					items.Add(item);
				}

				return items;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}

		/// <summary>
		/// This and the read and write pairs below let a grid edit the user files. Each getter
		/// returns a new DataSet, and each writer replaces the whole file with the DataSet's
		/// contents. The chart arrays keep the old data until the matching loader runs again with
		/// pForceReload true.
		/// </summary>
		public DataSet getNGCFinestAsDataSet()
		{
			try
			{
				var ds = new DataSet();

				ds.ReadXml(NGCFinestXMLFile);

				return ds;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}

		/// <summary>
		/// WriteXml with only a path writes the data without a schema, so the next read infers text
		/// columns again.
		/// </summary>
		public void writeNGCFinestDStoXML(ref DataSet pDs)
		{
			try
			{
				pDs.WriteXml(NGCFinestXMLFile);
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}

		/// <summary>
		/// Changes saved from this DataSet reach the chart only after getAllObservationList(true).
		/// </summary>
		public DataSet getMyObjectsAsDataSet()
		{
			try
			{
				var ds = new DataSet();

				ds.ReadXml(MyObjectsXMLFile);

				return ds;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}

		/// <summary>
		/// Errors are reported and rethrown, so the caller knows the file was not saved.
		/// </summary>
		public void writeMyObjectsDStoXML(ref DataSet pDs)
		{
			try
			{
				pDs.WriteXml(MyObjectsXMLFile);
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}
		public DataSet getMeteorShowerAsDataSet()
		{
			try
			{
				var ds = new DataSet();

				ds.ReadXml(meteorShowerXMLFile);

				return ds;
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}

		/// <summary>
		/// The chart picks up the saved file through getAllMeteorShowerRadiantsAsChartData(true).
		/// </summary>
		public void writeMeteorShowerDStoXML(ref DataSet pDs)
		{
			try
			{
				pDs.WriteXml(meteorShowerXMLFile);
			}

			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				throw;
			}
		}

		/// <summary>
		/// Gets Messier, Caldwell, Brigt Stars NGC or Bayer stars that are in a specific constellation
		/// </summary>
		/// <param name="pConstCode"></param>
		/// <param name="pShowObjectMessier"></param>
		/// <param name="pShowObjectCaldwell"></param>
		/// <param name="pShowObjectNGC"></param>
		/// <param name="pShowBrightStars"></param>
		/// <returns></returns>
		public List<ConstObjectList> getAllConstObjectsAsFilteredList(string pConstCode, bool pShowObjectMessier, bool pShowObjectCaldwell,
			bool pShowObjectNGC, bool pShowBrightStars)
		{
			// Gathers the chosen catalogs for one constellation into one list in a fixed order:
			// bright stars by magnitude, then Messier, Caldwell and NGC/IC objects by number. The
			// sublists come from the list methods above, which report and rethrow, so a failure is
			// reported there and again here before null is returned.
			try
			{
				DataTable dt = new DataTable();
				var items = new List<ConstObjectList>();
				NGC2021 ngc = new NGC2021();

				if (pShowBrightStars)
				{
					string name;
					var brightStars = getAllBrightestStarsAsFilteredList(pConstCode, "", "magV", "ASC");
					foreach (var star in brightStars)
					{					
						name = "";
						// A star with a name shows as the name plus the letter, so name Y and
						// letter X give "Y X". A star without a name shows its letter alone.
						if (string.IsNullOrEmpty((star.name ?? "")))
						{
							name = star.letter ?? "";
						}
						else
						{
							name = star.name + " " + star.letter;
						}

						ConstObjectList item = new(
							"Bright Star",
							(name ?? ""),
							"STAR",
							star.magV.ToString() ?? "",
							star.ra,
							star.dec,
							star.raStr,
							star.decStr,
							star.notes ?? ""
						);
						items.Add(item);
					};
				}

				if (pShowObjectMessier)
				{
					var messierObjects = getAllMessierAsFilteredList("", pConstCode, "", "nbr", "ASC");
					foreach (var messier in messierObjects)
					{
						ConstObjectList item = new(
							"Messier",
							messier.nbr.ToString(),
							messier.type,
							messier.magV.ToString(),
							messier.ra,
							messier.dec,
							messier.raStr,
							messier.decStr,
							messier.notes
						);
						items.Add(item);
					};
				}

				if (pShowObjectCaldwell)
				{
					var caldwellObjects = getAllCaldwellAsFilteredList("", pConstCode, "", "nbr", "ASC");
					foreach (var caldwell in caldwellObjects)
					{
						ConstObjectList item = new(
							"Caldwell",
							caldwell.nbr.ToString(),
							caldwell.type,
							caldwell.magV.ToString(),
							caldwell.ra,
							caldwell.dec,
							caldwell.raStr,
							caldwell.decStr,
							caldwell.notes
						);
						items.Add(item);
					};
				}

				if (pShowObjectNGC)
				{
					// Passing "" as the catalog choice returns both NGC and IC rows, labelled by
					// their ngcIC value.
					var NGCObjects = getAllNGC2021AsFilteredList("", "", pConstCode, "", "nbr", "ASC");

					foreach (var ngcObj in NGCObjects)
					{
						ConstObjectList item = new(
							ngcObj.ngcIC == "N" ? "NGC" : "IC",
							ngcObj.nbr,
							ngcObj.type,
							ngcObj.magV,
							ngcObj.ra,
							ngcObj.dec,
							ngcObj.raStr,
							ngcObj.decStr,
							ngcObj.notes
						);
						items.Add(item);
					};
				}
				dt.Dispose();
				return items;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}

			return null;
		}

		/// <summary>
		/// Gets List of Comet Elements from the Minor Planet Center
		/// </summary>
		/// <returns>Generic List of MPC comet objects</returns>
		public List<MPCcometList> getAllCometsAsList(ref int pTotal, ref int pTotalFound, string pSearchValue = "")
		{
			// Reads the comet file line by line as fixed-width columns and returns one item per
			// matching line that has a designation. pTotal counts every line read, and pTotalFound
			// counts the lines that match pSearchValue. Returns null after reporting an error.
			try
			{
				int Number;

				string Packed_desig;
				string designation;
				string Principal_desig;
				string Orbit_type;
				string Year_of_perihelion;
				string Month_of_periheion;
				string Day_of_perihelion;
				string PerihelionDistance;
				string Eccentricity;
				string Peri_arg;
				string Node;
				string Inclination;
				string Epoch;
				string Peri_date2;
				string HG1;
				string HG2;
				string First_obsv_date;
				string Last_obsv_date;
				string Reference;

				var items = new List<MPCcometList>();
				pTotal = 0;
				pTotalFound = 0;

				foreach (string line in File.ReadLines(cometFilename))
				{
					pTotal++;
					// The match is a case-insensitive substring test against the whole line, and
					// an empty search matches every line. Both sides of the non-short-circuit |
					// are evaluated.
					if (pSearchValue.Length == 0 | (pSearchValue.Length > 0 && line.ToUpper(CultureInfo.InvariantCulture).Contains(pSearchValue.ToUpper(CultureInfo.InvariantCulture))))
					{
						pTotalFound++;
						// The first nine columns must hold an integer. A blank or non-numeric
						// value throws, and the catch ends the whole read with null, dropping the
						// items collected so far.
						Number = Convert.ToInt32(line.Substring(0, 9).Trim(), CultureInfo.InvariantCulture);
						Packed_desig = line.Substring(9, 1).Trim();
						designation = line.Substring(10, 4).Trim();
						Orbit_type = line.Substring(14, 1).Trim();

						// Orbit type letters C, P, D and X become descriptive text; anything else
						// becomes "Unknown".
						switch (Orbit_type ?? "")
						{
							case "C":
								Orbit_type = "Non-periodic";
								break;

							case "P":
								Orbit_type = "Periodic";
								break;

							case "D":
								Orbit_type = "Lost";
								break;

							case "X":
								Orbit_type = "No orbit";
								break;

							default:
								Orbit_type = "Unknown";
								break;
						}

						Principal_desig = line.Substring(15, 7).Trim();

						// Lines with neither designation are counted as found but produce no item.
						if ((designation.Length > 0) | (Principal_desig.Length > 0))
						{
							// Substring(169) needs each line to be at least 169 characters long. A
							// shorter line throws and ends the read.
							Year_of_perihelion = line.Substring(24, 4).Trim();
							Month_of_periheion = line.Substring(29, 2).Trim();
							Day_of_perihelion = line.Substring(32, 7).Trim();
							PerihelionDistance = line.Substring(40, 9).Trim();
							Eccentricity = line.Substring(51, 8).Trim();
							Peri_arg = line.Substring(61, 8).Trim();
							Node = line.Substring(71, 8).Trim();
							Inclination = line.Substring(81, 8).Trim();
							Epoch = line.Substring(91, 4).Trim();
							Peri_date2 = line.Substring(95, 2).Trim();
							HG1 = line.Substring(97, 2).Trim();
							HG2 = line.Substring(101, 4).Trim();
							First_obsv_date = line.Substring(108, 4).Trim();
							Last_obsv_date = line.Substring(112, 56).Trim();
							Reference = line.Substring(169).Trim();

							MPCcometList item = new MPCcometList(Number, Packed_desig, designation, Orbit_type, Principal_desig, Year_of_perihelion,
								Month_of_periheion, Day_of_perihelion, PerihelionDistance, Eccentricity, Peri_arg, Node, Inclination, Epoch, Peri_date2, HG1,
								HG2, First_obsv_date, Last_obsv_date, Reference);
							items.Add(item);
						}
					}
				}
				return items;
			}
			catch (Exception ex)
			{
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
			}

			return null;
		}


		/// <summary>
		/// Sorts DataTable containing a column with an integer number
		/// </summary>
		/// <param name="pDt">DataTable variable</param>
		/// <param name="pColName"></param>
		/// <param name="pSortDirection"></param>
		/// <returns></returns>
		public DataTable sortDataTableByIntCol(DataTable pDt, string pColName, string pSortDirection)
		{
			// Copies the table's schema and retypes the column as Int32 while the copy is still
			// empty, since a column's type cannot change once it holds rows. It then imports the
			// rows so the values are converted, and sorts through a DataView. For "10", "9",
			// "100", a text sort gives 10, 100, 9, while this gives 9, 10, 100.
			var dt = new DataTable();

			try
			{
				dt = pDt.Clone();
				dt.Columns[pColName].DataType = Type.GetType("System.Int32");

				foreach (DataRow row in pDt.Rows)
				{
					// ImportRow converts the text to Int32, so a blank or non-integer value makes
					// it throw.
					dt.ImportRow(row);
				}

				DataView dv = dt.DefaultView;
				dv.Sort = pColName + " " + pSortDirection;
				dt = dv.ToTable();

				return dt;
			}

			catch (Exception ex)
			{
				// Errors are reported, not rethrown, so callers continue with whatever dt holds at
				// that point.
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				return dt;
			}
			finally
			{
				dt.Dispose();
			}
		}

		/// <summary>
		/// Sorts DataTable containing a column with decimal or float number
		/// </summary>
		/// <param name="pDt">DataTable variable</param>
		/// <param name="pColName"></param>
		/// <param name="pSortDirection"></param>
		/// <returns></returns>
		public DataTable sortDataTableByFloatCol(DataTable pDt, string pColName, string pSortDirection)
		{
			// Works like the int helper, but with Single as the column type. For "2.5", "10",
			// "0.75", a text sort gives 0.75, 10, 2.5, while this gives 0.75, 2.5, 10.
			var dt = new DataTable();

			try
			{
				// Blank cells become DBNull first, since empty text cannot convert to Single. This
				// changes pDt itself, so the caller's table keeps DBNull where it had blanks.
				foreach (DataRow row in pDt.Rows)
				{
					if (row[pColName].ToString().Trim().Length == 0)
						row[pColName] = DBNull.Value;
				}
				dt = pDt.Clone();

				// Retyped while the copy is still empty; ImportRow then converts each value, so
				// non-numeric text throws.
				dt.Columns[pColName].DataType = Type.GetType("System.Single");

				foreach (DataRow row in pDt.Rows)
				{
					dt.ImportRow(row);
				}

				DataView dv = dt.DefaultView;
				dv.Sort = pColName + " " + pSortDirection;
				dt = dv.ToTable();

				return dt;
			}
			catch (Exception ex)
			{
				// Errors are reported, not rethrown, so callers continue with whatever dt holds at
				// that point.
				AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
				return dt;
			}
			finally
			{
				dt.Dispose();
			}
		}
	}
}
