using System;
using System.Collections;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Diagnostics;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.ApplicationServices;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.Devices;

namespace astro.My
{
    /// <summary>
    /// Module used to define the properties that are available in the My Namespace for this application.
    /// </summary>
    [HideModuleName]
    [GeneratedCode("MyTemplate", "11.0.0.0")]
    internal static class MyProject
    {
        [HelpKeyword("My.Computer")]
        internal static MyComputer Computer
        {
            [DebuggerHidden]
            get
            {
                return MyProject.m_ComputerObjectProvider.GetInstance;
            }
        }

        [HelpKeyword("My.Application")]
        internal static MyApplication Application
        {
            [DebuggerHidden]
            get
            {
                return MyProject.m_AppObjectProvider.GetInstance;
            }
        }

        [HelpKeyword("My.User")]
        internal static User User
        {
            [DebuggerHidden]
            get
            {
                return MyProject.m_UserObjectProvider.GetInstance;
            }
        }

        [HelpKeyword("My.Forms")]
        internal static MyForms Forms
        {
            [DebuggerHidden]
            get
            {
                return MyProject.m_MyFormsObjectProvider.GetInstance;
            }
        }

        [HelpKeyword("My.WebServices")]
        internal static MyWebServices WebServices
        {
            [DebuggerHidden]
            get
            {
                return MyProject.m_MyWebServicesObjectProvider.GetInstance;
            }
        }

        private static readonly ThreadSafeObjectProvider<MyComputer> m_ComputerObjectProvider = new ThreadSafeObjectProvider<MyComputer>();
        private static readonly ThreadSafeObjectProvider<MyApplication> m_AppObjectProvider = new ThreadSafeObjectProvider<MyApplication>();
        private static readonly ThreadSafeObjectProvider<User> m_UserObjectProvider = new ThreadSafeObjectProvider<User>();
        private static ThreadSafeObjectProvider<MyForms> m_MyFormsObjectProvider = new ThreadSafeObjectProvider<MyForms>();
        private static readonly ThreadSafeObjectProvider<MyWebServices> m_MyWebServicesObjectProvider = new ThreadSafeObjectProvider<MyWebServices>();

        [EditorBrowsable(EditorBrowsableState.Never)]
        [MyGroupCollection("System.Windows.Forms.Form", "Create__Instance__", "Dispose__Instance__", "My.MyProject.Forms")]
        internal sealed class MyForms
        {
            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmAbout"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmAbout m_frmAbout;

            /// <summary>
            /// Access default instance of Form <see cref="frmAbout"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmAbout frmAbout
            {
                [DebuggerHidden]
                get
                {
                    m_frmAbout = MyProject.MyForms.Create__Instance__(m_frmAbout);
                    return m_frmAbout;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmAbout))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmAbout);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmAddNewMeteorShower"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmAddNewMeteorShower m_frmAddNewMeteorShower;

            /// <summary>
            /// Access default instance of Form <see cref="frmAddNewMeteorShower"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmAddNewMeteorShower frmAddNewMeteorShower
            {
                [DebuggerHidden]
                get
                {
                    m_frmAddNewMeteorShower = MyProject.MyForms.Create__Instance__(m_frmAddNewMeteorShower);
                    return m_frmAddNewMeteorShower;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmAddNewMeteorShower))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmAddNewMeteorShower);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmAddNewMyObject"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmAddNewMyObject m_frmAddNewMyObject;

            /// <summary>
            /// Access default instance of Form <see cref="frmAddNewMyObject"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmAddNewMyObject frmAddNewMyObject
            {
                [DebuggerHidden]
                get
                {
                    m_frmAddNewMyObject = MyProject.MyForms.Create__Instance__(m_frmAddNewMyObject);
                    return m_frmAddNewMyObject;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmAddNewMyObject))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmAddNewMyObject);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmAddNewNGCBest"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmAddNewNGCBest m_frmAddNewNGCBest;

            /// <summary>
            /// Access default instance of Form <see cref="frmAddNewNGCBest"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmAddNewNGCBest frmAddNewNGCBest
            {
                [DebuggerHidden]
                get
                {
                    m_frmAddNewNGCBest = MyProject.MyForms.Create__Instance__(m_frmAddNewNGCBest);
                    return m_frmAddNewNGCBest;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmAddNewNGCBest))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmAddNewNGCBest);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="FrmASCOMproperties"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public FrmASCOMproperties m_FrmASCOMproperties;

            /// <summary>
            /// Access default instance of Form <see cref="FrmASCOMproperties"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public FrmASCOMproperties FrmASCOMproperties
            {
                [DebuggerHidden]
                get
                {
                    m_FrmASCOMproperties = MyProject.MyForms.Create__Instance__(m_FrmASCOMproperties);
                    return m_FrmASCOMproperties;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_FrmASCOMproperties))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_FrmASCOMproperties);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmBrightestStars"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmBrightestStars m_frmBrightestStars;

            /// <summary>
            /// Access default instance of Form <see cref="frmBrightestStars"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmBrightestStars frmBrightestStars
            {
                [DebuggerHidden]
                get
                {
                    m_frmBrightestStars = MyProject.MyForms.Create__Instance__(m_frmBrightestStars);
                    return m_frmBrightestStars;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmBrightestStars))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmBrightestStars);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmCaldwell"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmCaldwell m_frmCaldwell;

            /// <summary>
            /// Access default instance of Form <see cref="frmCaldwell"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmCaldwell frmCaldwell
            {
                [DebuggerHidden]
                get
                {
                    m_frmCaldwell = MyProject.MyForms.Create__Instance__(m_frmCaldwell);
                    return m_frmCaldwell;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmCaldwell))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmCaldwell);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="FrmChartAltAzView"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public FrmChartAltAzView m_FrmChartAltAzView;

            /// <summary>
            /// Access default instance of Form <see cref="FrmChartAltAzView"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public FrmChartAltAzView FrmChartAltAzView
            {
                [DebuggerHidden]
                get
                {
                    m_FrmChartAltAzView = MyProject.MyForms.Create__Instance__(m_FrmChartAltAzView);
                    return m_FrmChartAltAzView;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_FrmChartAltAzView))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_FrmChartAltAzView);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmChartEclipticView"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmChartEclipticView m_frmChartEclipticView;

            /// <summary>
            /// Access default instance of Form <see cref="frmChartEclipticView"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmChartEclipticView frmChartEclipticView
            {
                [DebuggerHidden]
                get
                {
                    m_frmChartEclipticView = MyProject.MyForms.Create__Instance__(m_frmChartEclipticView);
                    return m_frmChartEclipticView;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmChartEclipticView))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmChartEclipticView);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="FrmChartFindOrGotoObj"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public FrmChartFindOrGotoObj m_FrmChartFindObj;

            /// <summary>
            /// Access default instance of Form <see cref="FrmChartFindOrGotoObj"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public FrmChartFindOrGotoObj FrmChartFindObj
            {
                [DebuggerHidden]
                get
                {
                    m_FrmChartFindObj = MyProject.MyForms.Create__Instance__(m_FrmChartFindObj);
                    return m_FrmChartFindObj;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_FrmChartFindObj))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_FrmChartFindObj);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmChartFindObjLOV"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmChartFindObjLOV m_frmChartFindObjLOV;

            /// <summary>
            /// Access default instance of Form <see cref="frmChartFindObjLOV"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmChartFindObjLOV frmChartFindObjLOV
            {
                [DebuggerHidden]
                get
                {
                    m_frmChartFindObjLOV = MyProject.MyForms.Create__Instance__(m_frmChartFindObjLOV);
                    return m_frmChartFindObjLOV;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmChartFindObjLOV))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmChartFindObjLOV);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmChartUCAC4StarsView"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmChartUCAC4StarsView m_frmChartUCAC4StarsView;

            /// <summary>
            /// Access default instance of Form <see cref="frmChartUCAC4StarsView"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmChartUCAC4StarsView frmChartUCAC4StarsView
            {
                [DebuggerHidden]
                get
                {
                    m_frmChartUCAC4StarsView = MyProject.MyForms.Create__Instance__(m_frmChartUCAC4StarsView);
                    return m_frmChartUCAC4StarsView;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmChartUCAC4StarsView))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmChartUCAC4StarsView);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmCities"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmCities m_frmCities;

            /// <summary>
            /// Access default instance of Form <see cref="frmCities"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmCities frmCities
            {
                [DebuggerHidden]
                get
                {
                    m_frmCities = MyProject.MyForms.Create__Instance__(m_frmCities);
                    return m_frmCities;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmCities))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmCities);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmCitiesCustomLocation"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmCitiesCustomLocation m_frmCitiesCustomLocation;

            /// <summary>
            /// Access default instance of Form <see cref="frmCitiesCustomLocation"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmCitiesCustomLocation frmCitiesCustomLocation
            {
                [DebuggerHidden]
                get
                {
                    m_frmCitiesCustomLocation = MyProject.MyForms.Create__Instance__(m_frmCitiesCustomLocation);
                    return m_frmCitiesCustomLocation;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmCitiesCustomLocation))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmCitiesCustomLocation);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmClocks"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmClocks m_frmClocks;

            /// <summary>
            /// Access default instance of Form <see cref="frmClocks"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmClocks frmClocks
            {
                [DebuggerHidden]
                get
                {
                    m_frmClocks = MyProject.MyForms.Create__Instance__(m_frmClocks);
                    return m_frmClocks;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmClocks))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmClocks);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmComets"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmComets m_frmComets;

            /// <summary>
            /// Access default instance of Form <see cref="frmComets"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmComets frmComets
            {
                [DebuggerHidden]
                get
                {
                    m_frmComets = MyProject.MyForms.Create__Instance__(m_frmComets);
                    return m_frmComets;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmComets))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmComets);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmConstellations"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmConstellations m_frmConstellations;

            /// <summary>
            /// Access default instance of Form <see cref="frmConstellations"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmConstellations frmConstellations
            {
                [DebuggerHidden]
                get
                {
                    m_frmConstellations = MyProject.MyForms.Create__Instance__(m_frmConstellations);
                    return m_frmConstellations;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmConstellations))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmConstellations);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmConstellationsView"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmConstellationsView m_frmConstellationsView;

            /// <summary>
            /// Access default instance of Form <see cref="frmConstellationsView"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmConstellationsView frmConstellationsView
            {
                [DebuggerHidden]
                get
                {
                    m_frmConstellationsView = MyProject.MyForms.Create__Instance__(m_frmConstellationsView);
                    return m_frmConstellationsView;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmConstellationsView))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmConstellationsView);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmConstObjectsList"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmConstObjectsList m_frmConstObjectsList;

            /// <summary>
            /// Access default instance of Form <see cref="frmConstObjectsList"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmConstObjectsList frmConstObjectsList
            {
                [DebuggerHidden]
                get
                {
                    m_frmConstObjectsList = MyProject.MyForms.Create__Instance__(m_frmConstObjectsList);
                    return m_frmConstObjectsList;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmConstObjectsList))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmConstObjectsList);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmConstViewObjectList"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmConstViewObjectList m_frmConstViewObjectList;

            /// <summary>
            /// Access default instance of Form <see cref="frmConstViewObjectList"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmConstViewObjectList frmConstViewObjectList
            {
                [DebuggerHidden]
                get
                {
                    m_frmConstViewObjectList = MyProject.MyForms.Create__Instance__(m_frmConstViewObjectList);
                    return m_frmConstViewObjectList;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmConstViewObjectList))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmConstViewObjectList);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmG2Stars"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmG2Stars m_frmG2Stars;

            /// <summary>
            /// Access default instance of Form <see cref="frmG2Stars"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmG2Stars frmG2Stars
            {
                [DebuggerHidden]
                get
                {
                    m_frmG2Stars = MyProject.MyForms.Create__Instance__(m_frmG2Stars);
                    return m_frmG2Stars;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmG2Stars))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmG2Stars);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmG2Stars"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmG2Stars m_frmG2vStars;

            /// <summary>
            /// Access default instance of Form <see cref="frmG2Stars"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmG2Stars frmG2vStars
            {
                [DebuggerHidden]
                get
                {
                    m_frmG2vStars = MyProject.MyForms.Create__Instance__(m_frmG2vStars);
                    return m_frmG2vStars;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmG2vStars))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmG2vStars);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmGetRADec"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmGetRADec m_frmGetRADec;

            /// <summary>
            /// Access default instance of Form <see cref="frmGetRADec"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmGetRADec frmGetRADec
            {
                [DebuggerHidden]
                get
                {
                    m_frmGetRADec = MyProject.MyForms.Create__Instance__(m_frmGetRADec);
                    return m_frmGetRADec;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmGetRADec))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmGetRADec);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmItemInfoPopup"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmItemInfoPopup m_frmItemInfoPopup;

            /// <summary>
            /// Access default instance of Form <see cref="frmItemInfoPopup"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmItemInfoPopup frmItemInfoPopup
            {
                [DebuggerHidden]
                get
                {
                    m_frmItemInfoPopup = MyProject.MyForms.Create__Instance__(m_frmItemInfoPopup);
                    return m_frmItemInfoPopup;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmItemInfoPopup))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmItemInfoPopup);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmMDI"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmMDI m_frmMDI;

            /// <summary>
            /// Access default instance of Form <see cref="frmMDI"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmMDI frmMDI
            {
                [DebuggerHidden]
                get
                {
                    m_frmMDI = MyProject.MyForms.Create__Instance__(m_frmMDI);
                    return m_frmMDI;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmMDI))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmMDI);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmMessier"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmMessier m_frmMessier;

            /// <summary>
            /// Access default instance of Form <see cref="frmMessier"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmMessier frmMessier
            {
                [DebuggerHidden]
                get
                {
                    m_frmMessier = MyProject.MyForms.Create__Instance__(m_frmMessier);
                    return m_frmMessier;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmMessier))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmMessier);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmMeteorShowers"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmMeteorShowers m_frmMeteorShowers;

            /// <summary>
            /// Access default instance of Form <see cref="frmMeteorShowers"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmMeteorShowers frmMeteorShowers
            {
                [DebuggerHidden]
                get
                {
                    m_frmMeteorShowers = MyProject.MyForms.Create__Instance__(m_frmMeteorShowers);
                    return m_frmMeteorShowers;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmMeteorShowers))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmMeteorShowers);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmNgc"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmNgc m_frmNgc;

            /// <summary>
            /// Access default instance of Form <see cref="frmNgc"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmNgc frmNgc
            {
                [DebuggerHidden]
                get
                {
                    m_frmNgc = MyProject.MyForms.Create__Instance__(m_frmNgc);
                    return m_frmNgc;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmNgc))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmNgc);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmNGCBestMaintain"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmNGCBestMaintain m_frmNGCBestMaintain;

            /// <summary>
            /// Access default instance of Form <see cref="frmNGCBestMaintain"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmNGCBestMaintain frmNGCBestMaintain
            {
                [DebuggerHidden]
                get
                {
                    m_frmNGCBestMaintain = MyProject.MyForms.Create__Instance__(m_frmNGCBestMaintain);
                    return m_frmNGCBestMaintain;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmNGCBestMaintain))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmNGCBestMaintain);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmObjectImages"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmObjectImages m_frmObjectImages;

            /// <summary>
            /// Access default instance of Form <see cref="frmObjectImages"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmObjectImages frmObjectImages
            {
                [DebuggerHidden]
                get
                {
                    m_frmObjectImages = MyProject.MyForms.Create__Instance__(m_frmObjectImages);
                    return m_frmObjectImages;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmObjectImages))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmObjectImages);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmObservationList"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmObservationList m_frmObservationList;

            /// <summary>
            /// Access default instance of Form <see cref="frmObservationList"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmObservationList frmObservationList
            {
                [DebuggerHidden]
                get
                {
                    m_frmObservationList = MyProject.MyForms.Create__Instance__(m_frmObservationList);
                    return m_frmObservationList;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmObservationList))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmObservationList);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="FrmPlanetaryPresence"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public FrmPlanetaryPresence m_FrmPlanetaryPresence;

            /// <summary>
            /// Access default instance of Form <see cref="FrmPlanetaryPresence"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public FrmPlanetaryPresence FrmPlanetaryPresence
            {
                [DebuggerHidden]
                get
                {
                    m_FrmPlanetaryPresence = MyProject.MyForms.Create__Instance__(m_FrmPlanetaryPresence);
                    return m_FrmPlanetaryPresence;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_FrmPlanetaryPresence))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_FrmPlanetaryPresence);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmPlanisphere"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmPlanisphere m_frmPlanisphere;

            /// <summary>
            /// Access default instance of Form <see cref="frmPlanisphere"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmPlanisphere frmPlanisphere
            {
                [DebuggerHidden]
                get
                {
                    m_frmPlanisphere = MyProject.MyForms.Create__Instance__(m_frmPlanisphere);
                    return m_frmPlanisphere;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmPlanisphere))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmPlanisphere);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmPPMStars"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmPPMStars m_frmPPMStars;

            /// <summary>
            /// Access default instance of Form <see cref="frmPPMStars"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmPPMStars frmPPMStars
            {
                [DebuggerHidden]
                get
                {
                    m_frmPPMStars = MyProject.MyForms.Create__Instance__(m_frmPPMStars);
                    return m_frmPPMStars;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmPPMStars))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmPPMStars);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmPreferences"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmPreferences m_frmPreferences;

            /// <summary>
            /// Access default instance of Form <see cref="frmPreferences"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmPreferences frmPreferences
            {
                [DebuggerHidden]
                get
                {
                    m_frmPreferences = MyProject.MyForms.Create__Instance__(m_frmPreferences);
                    return m_frmPreferences;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmPreferences))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmPreferences);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmQuasars"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmQuasars m_frmQuasars;

            /// <summary>
            /// Access default instance of Form <see cref="frmQuasars"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmQuasars frmQuasars
            {
                [DebuggerHidden]
                get
                {
                    m_frmQuasars = MyProject.MyForms.Create__Instance__(m_frmQuasars);
                    return m_frmQuasars;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmQuasars))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmQuasars);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmScopeConnection"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmScopeConnection m_frmScopeConnection;

            /// <summary>
            /// Access default instance of Form <see cref="frmScopeConnection"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmScopeConnection frmScopeConnection
            {
                [DebuggerHidden]
                get
                {
                    m_frmScopeConnection = MyProject.MyForms.Create__Instance__(m_frmScopeConnection);
                    return m_frmScopeConnection;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmScopeConnection))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmScopeConnection);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="FrmSlewInProgress"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public FrmSlewInProgress m_FrmSlewInProgress;

            /// <summary>
            /// Access default instance of Form <see cref="FrmSlewInProgress"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public FrmSlewInProgress FrmSlewInProgress
            {
                [DebuggerHidden]
                get
                {
                    m_FrmSlewInProgress = MyProject.MyForms.Create__Instance__(m_FrmSlewInProgress);
                    return m_FrmSlewInProgress;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_FrmSlewInProgress))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_FrmSlewInProgress);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="FrmSunMoonPresence"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public FrmSunMoonPresence m_FrmSunMoonPresence;

            /// <summary>
            /// Access default instance of Form <see cref="FrmSunMoonPresence"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public FrmSunMoonPresence FrmSunMoonPresence
            {
                [DebuggerHidden]
                get
                {
                    m_FrmSunMoonPresence = MyProject.MyForms.Create__Instance__(m_FrmSunMoonPresence);
                    return m_FrmSunMoonPresence;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_FrmSunMoonPresence))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_FrmSunMoonPresence);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmTrackCurrObjPosition"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmTrackCurrObjPosition m_frmTrackCurrObjPosition;

            /// <summary>
            /// Access default instance of Form <see cref="frmTrackCurrObjPosition"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmTrackCurrObjPosition frmTrackCurrObjPosition
            {
                [DebuggerHidden]
                get
                {
                    m_frmTrackCurrObjPosition = MyProject.MyForms.Create__Instance__(m_frmTrackCurrObjPosition);
                    return m_frmTrackCurrObjPosition;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmTrackCurrObjPosition))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmTrackCurrObjPosition);
                }
            }

            /// <summary>
            /// Մուտքն դեպի Form <see cref="frmValidateUCAC4"/>-ի նախօրինակի տարբերակը։ Կարող է տեղի ունենալ, որ օբյեկտն ավտոմատ կերպով նախաձեռնարկվի։
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public frmValidateUCAC4 m_frmValidateUCAC4;

            /// <summary>
            /// Access default instance of Form <see cref="frmValidateUCAC4"/>. The object is automatically initialized (created) if necessary.
            /// </summary>
            public frmValidateUCAC4 frmValidateUCAC4
            {
                [DebuggerHidden]
                get
                {
                    m_frmValidateUCAC4 = MyProject.MyForms.Create__Instance__(m_frmValidateUCAC4);
                    return m_frmValidateUCAC4;
                }
                [DebuggerHidden]
                set
                {
                    if (object.ReferenceEquals(value, m_frmValidateUCAC4))
                        return;

                    if (value is object)
                        throw new ArgumentException("Property can only be set to Nothing");

                    Dispose__Instance__(ref m_frmValidateUCAC4);
                }
            }

            [ThreadStatic]
            private static Hashtable m_FormBeingCreated;

            [DebuggerHidden]
            private static T Create__Instance__<T>(T Instance) where T : Form, new()
            {
                if (Instance is null || Instance.IsDisposed)
                {

                    if (MyProject.MyForms.m_FormBeingCreated is object)
                    {
                        if (MyProject.MyForms.m_FormBeingCreated.ContainsKey(typeof(T)))
                        {
                            throw new InvalidOperationException(Utils.GetResourceString("WinForms_RecursiveFormCreate"));
                        }
                    }
                    else
                    {
                        MyProject.MyForms.m_FormBeingCreated = new Hashtable();
                    }

                    MyProject.MyForms.m_FormBeingCreated.Add(typeof(T), null);
                    try
                    {
                        return new T();
                    }
                    catch (TargetInvocationException ex) when (ex.InnerException is object)
                    {
                        throw new InvalidOperationException(Utils.GetResourceString("WinForms_SeeInnerException", ex.InnerException.Message), ex.InnerException);
                    }
                    finally
                    {
                        MyProject.MyForms.m_FormBeingCreated.Remove(typeof(T));
                    }
                }

                return Instance;
            }

            [DebuggerHidden]
            private void Dispose__Instance__<T>(ref T instance) where T : Form
            {
                instance.Dispose();
                instance = null;
            }

            [EditorBrowsable(EditorBrowsableState.Never)]
            [DebuggerHidden]
            public MyForms()
            {
            }

            [EditorBrowsable(EditorBrowsableState.Never)]
            public override bool Equals(object o)
            {
                return base.Equals(RuntimeHelpers.GetObjectValue(o));
            }

            [EditorBrowsable(EditorBrowsableState.Never)]
            public override int GetHashCode()
            {
                return base.GetHashCode();
            }

            /// <summary>
            /// Provides strongly typed access to the system type for this class.
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            internal new Type GetType()
            {
                return typeof(MyForms);
            }

            /// <summary>
            /// Prints a string description of the object.
            /// </summary>
            [EditorBrowsable(EditorBrowsableState.Never)]
            public override string ToString()
            {
                return base.ToString();
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never), ComVisible(false)]
        internal sealed class ThreadSafeObjectProvider<T> where T : new()
        {
            [ThreadStatic]
            private static T m_ThreadStaticValue;

            internal T GetInstance
            {
                [DebuggerHidden]
                get
                {
                    if (m_ThreadStaticValue is null)
                    {
                        m_ThreadStaticValue = new T();
                    }

                    return m_ThreadStaticValue;
                }
            }

            [EditorBrowsable(EditorBrowsableState.Never), DebuggerHidden]
            public ThreadSafeObjectProvider()
            {
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        [MyGroupCollection("System.Web.Services.Protocols.SoapHttpClientProtocol", "Create__Instance__", "Dispose__Instance__", "")]
        internal sealed class MyWebServices
        {

            [EditorBrowsable(EditorBrowsableState.Never), DebuggerHidden]
            public override bool Equals(object o)
            {
                return base.Equals(RuntimeHelpers.GetObjectValue(o));
            }

            [EditorBrowsable(EditorBrowsableState.Never), DebuggerHidden]
            public override int GetHashCode()
            {
                return base.GetHashCode();
            }

            [EditorBrowsable(EditorBrowsableState.Never), DebuggerHidden]
            internal new Type GetType()
            {
                return typeof(MyWebServices);
            }

            [EditorBrowsable(EditorBrowsableState.Never), DebuggerHidden]
            public override string ToString()
            {
                return base.ToString();
            }

            [DebuggerHidden]
            private static T Create__Instance__<T>(T instance) where T : new()
            {
                if (instance is null)
                    return new T();
                return instance;
            }

            [DebuggerHidden]
            private void Dispose__Instance__<T>(ref T instance)
            {
                instance = default;
            }

            [EditorBrowsable(EditorBrowsableState.Never), DebuggerHidden]
            public MyWebServices()
            {
            }
        }
    }
}
