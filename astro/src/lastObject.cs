/*
 * Keeps a copy of a chart object's details so the object can be shown again. A new instance starts
 * with objType set to noObject and every other field at its default. copyFromCurrentObject fills
 * it from the shared currentDSOobject, and copyFromLastObject copies another lastObject. Both copy
 * methods take a fresh title from the caller and report any exception through AwbMsg.MsgFatal
 * instead of throwing it.
 */
using System;
using System.Reflection;
using RalroMex;
using EvroRio;

namespace astro
{
    /// <summary>
    /// A snapshot of a chart object's details, kept so the object can be shown again later.
    /// </summary>
    public class lastObject
    {
        #region Properties ------------------------------------------------------------------------
        /// <summary>
        /// objType stays noObject until a copy method runs, which marks the snapshot as empty.
        /// </summary>
        public ChartObjectsDataSets.CatalogueType objType;
        public string NGCorIC;
        public string nbr;
        public string chartObjectType;
        public string size;
        public string mag;
        public string constCode;
        public string constFullName;
        public string description;

        public string raStr;
        public string decStr;
        #endregion

        /// <summary>
        /// The decimal coordinates are copied alongside raStr and decStr, and nothing checks that
        /// the two forms agree.
        /// </summary>
        public double raDouble;
        public double decDouble;
        public string objectTitle;

        #region Constructors ----------------------------------------------------------------------
        /// <summary>
        /// Only objType is set here, so the strings stay null and the doubles stay zero until a
        /// copy runs.
        /// </summary>
        public lastObject()
        {
            try
            {
                objType = ChartObjectsDataSets.CatalogueType.noObject;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
        #endregion
        #region object types --------------------------------------------------------------------------------
        /// <summary>
        /// Copies every field from the static currentDSOobject, with the title supplied by the
        /// caller instead.
        /// </summary>
        public void copyFromCurrentObject(string pObjectTitle)
        {
            try
            {
                // This reads the shared currentDSOobject, so that object must already describe the
                // intended target; its fullDescription is stored in description.
                objType = currentDSOobject.chartCatalogueType;
                nbr = currentDSOobject.nbr;
                chartObjectType = currentDSOobject.chartObjectType;
                size = currentDSOobject.size;
                mag = currentDSOobject.mag;
                constCode = currentDSOobject.constCode;
                constFullName = currentDSOobject.constFullName;
                description = currentDSOobject.fullDescription;
                raStr = currentDSOobject.raStr;
                decStr = currentDSOobject.decStr;
                raDouble = currentDSOobject.raDouble;
                decDouble = currentDSOobject.decDouble;
                objectTitle = pObjectTitle;
                NGCorIC = currentDSOobject.NGCorIC;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
        /// <summary>
        /// Copies field by field. The strings are immutable, so the copy shares nothing that can
        /// change later.
        /// </summary>
        public void copyFromLastObject(lastObject pLastObject, string pObjectTitle)
        {
            try
            {
                // If pLastObject is null, this first read throws, so no field changes and MsgFatal
                // reports the error.
                objType = pLastObject.objType;
                nbr = pLastObject.nbr;
                chartObjectType = pLastObject.chartObjectType;
                size = pLastObject.size;
                mag = pLastObject.mag;
                constCode = pLastObject.constCode;
                constFullName = pLastObject.constFullName;
                description = pLastObject.description;
                raStr = pLastObject.raStr;
                decStr = pLastObject.decStr;
                raDouble = pLastObject.raDouble;
                decDouble = pLastObject.decDouble;
                // The title comes from the parameter, not from pLastObject.objectTitle.
                objectTitle = pObjectTitle;
                NGCorIC = pLastObject.NGCorIC;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
        #endregion
    }
}
