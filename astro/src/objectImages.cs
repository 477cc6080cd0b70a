/*
 * Finds an astronomical object's picture in the shared imagesElemList. getImage builds a
 * catalogue-prefixed ID, takes the first node whose first child text matches it, and decodes that
 * node's second child through Base64ToImage. When nothing matches, or the catch path runs, the
 * bundled placeholder image is returned. imagesElemList must be filled before getImage is called.
 */
using astro.My.Resources;
using EvroRio;
using System;
using System.Drawing;
using System.IO;
using System.Reflection;
using System.Xml;


namespace astro
{
    public sealed class objectImages
    {
        public enum imageType
        {
            messier,
            caldwell,
            ngc,
            planet,
            ic
        }
        public static XmlNodeList imagesElemList;
        public static bool imagesLoaded;

        public static Image getImage(string pID, imageType pType)
        {
            try { 
            string imgID = pID;
            // Replace strips every occurrence, not just a leading one, so "NGC 224" with the ngc
            // type becomes "224" and then "NGC224".
            imgID = imgID.Replace(" ", "");
            imgID = imgID.Replace("NGC", "");
            imgID = imgID.Replace("IC", "");
            switch (pType)
            {
                case imageType.messier:
                    {
                        imgID = "M" + imgID;
                        break;
                    }
                case imageType.caldwell:
                    {
                        imgID = "C" + imgID;
                        break;
                    }
                case imageType.ngc:
                    {
                        imgID = "NGC" + imgID;
                        break;
                    }
                case imageType.ic:
                    {
                        imgID = "IC" + imgID;
                        break;
                    }
                case imageType.planet:
                    {
                        imgID = "PLANET" + imgID;
                        break;
                    }

            }
                Image returnedImage = null;
            // The match is exact and case-sensitive, and the first matching node wins.
            foreach (XmlNode node in objectImages.imagesElemList)
            {
                if ((node.ChildNodes[0].InnerXml ??  "") == (imgID ?? ""))
                {
                    returnedImage = objectImages.Base64ToImage(node.ChildNodes[1].InnerXml);
                    break;
                }
            }
            if (returnedImage == null)
                returnedImage = Resources.NoImageAvailable;
            return returnedImage;
        }
            catch (Exception e)
            {
                EvroRio.AwbMsg.MsgFatal(e.Message, MethodBase.GetCurrentMethod().Name);
                return Resources.NoImageAvailable;
            }
        }

        public static Image Base64ToImage(string base64string)
        {
            try { 
            // Base64 has no space in its alphabet but does use '+', so each space is read back as
            // '+' before decoding.
            return System.Drawing.Image.FromStream(new MemoryStream(Convert.FromBase64String(base64string.Replace(" ", "+"))));
            }
            catch (Exception error)
            {
                EvroRio.AwbMsg.MsgFatal(error.Message, MethodBase.GetCurrentMethod().Name);
                return Resources.NoImageAvailable;
            }
        }
    }
}
