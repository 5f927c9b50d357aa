using System;
using System.IO;
using System.Text;
using System.Data;
using System.Net;
using System.Web;

namespace AlvaRen
{
    /// <summary>
    /// Fetches a reply with network credentials and renames repeated elements before loading it
    /// into a DataSet.
    /// </summary>
    internal class DMVLookup
    {
        public DataSet Lookup(string userName, string password, string url)
        {
            try
            {
                WebClient oWebClient = new WebClient();
                oWebClient.Credentials = new NetworkCredential(userName, password);
                oWebClient.Headers.Add("Content-Type", "application/xml");
                // Download
                byte[] response = oWebClient.DownloadData(new Uri(url));
                // StreamReader decodes as UTF-8 by default and switches if it finds a byte-order
                // mark.
                Stream stream = new MemoryStream(response);

                string s = "";
                StreamReader reader = new StreamReader(stream);
                s = reader.ReadToEnd();

                // Sometimes we will get empty drivers records back.  This causes an issue with the XML
                // to DataSet deserialization.
                // We need to strip these guys out.
                // First - we will count the CustomerStops groups
                int customerStopsCount = 0;
                // Second - we will count the individual Stops
                int stopCount = 0;
                // Tag our new additions
                string tag = "";
                // Target XML
                string targetXML = "";
                // Loop through the XML - if we find a VehicleStops (count=0) we skip it
                // If we find a CustomerStops (count=0) we increment the customerStopsCount and skip it
                // If we find  CustomerStops (>0) we replace it with the numbered version
                // If we find Stop (>0) we replace it with the numbered version

                string[] xmlNode = s.Split('<');
                // Without renaming, ReadXml would merge all same-named groups into one table.
                // Numbering gives each CustomerStops group and each Stop its own table, which
                // CreateDataObject reads by name. Splitting on '<' leaves each tag without its
                // '<', and only exact matches are renamed, so tags with attributes or spaces pass
                // through unchanged.
                foreach (string node in xmlNode)
                {
                    switch (node)
                    {
                        // Dropped from the output entirely.
                        case "VehicleStops />":
                            // Do nothing - these guys have 0 records
                            break;
                        // An empty group still uses up a number. After one empty group, the next
                        // non-empty group becomes CustomerStops1.
                        case "CustomerStops />":
                            // These guys have 0 records - just count them
                            customerStopsCount = customerStopsCount + 1;
                            break;
                        case "CustomerStops>":
                            // Tag and add
                            tag = "<" + "CustomerStops" + customerStopsCount + ">";
                            targetXML = targetXML + tag;
                            break;
                        case "/CustomerStops>":
                            // End Tag and add
                            targetXML = targetXML + "<" + node.Substring(0, node.Length - 1) + customerStopsCount + ">";
                            // The counter advances at the closing tag, so the opening and closing
                            // tags share one number.
                            customerStopsCount = customerStopsCount + 1;
                            break;
                        case "Stop>":
                            // Tag and add
                            tag = "<" + "Stop" + stopCount + ">";
                            targetXML = targetXML + tag;
                            break;
                        case "/Stop>":
                            // End Tag and add
                            targetXML = targetXML + "<" + node.Substring(0, node.Length - 1) + stopCount + ">";
                            // Stop numbers run across all groups and never restart.
                            stopCount = stopCount + 1;
                            break;
                        default:
                            // Text after a tag stays in the same fragment, so it is kept along
                            // with the tag.
                            targetXML = targetXML + "<" + node;
                            break;
                    }
                }

                // We will always have an extra "<" at the beginning - lets remove it
                targetXML = targetXML.Substring(1);

                // Create a new DataSet from the XML String we just built
                // Build the dataset from our new XML
                byte[] byteArray = Encoding.UTF8.GetBytes(targetXML);
                MemoryStream memoryStream = new MemoryStream(byteArray);
                DataSet ds = new DataSet();
                // With no schema, ReadXml infers tables from the element names and stores the
                // values as strings.
                ds.ReadXml(memoryStream);
                return ds;
            }
            catch (WebException ex)
            {
                if (ex.Response != null)
                {
                    Stream receiveStream = ex.Response.GetResponseStream();
                    StreamReader errorReader = new StreamReader(receiveStream, Encoding.ASCII);
                    String webResponse = errorReader.ReadToEnd();
                    // Closing the reader closes the error response's stream and frees the connection.
                    errorReader.Close();
                }
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }        
    }
}
