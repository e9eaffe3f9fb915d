/*
 * Reads the orders that match a search condition, for counting, paging, export, product lists and
 * grouped statistics. Every query wraps MATCHING_ORDER_IDS plus the condition in an IN (...), so
 * the joins there narrow the match without repeating an order. Listing takes two steps:
 * selectOrderIds reads the sorted ids, then selectOrders reads the orders and their products in
 * batches on one connection and puts them back in id order. readProducts folds the mdetail rows
 * into one ProductDetail per order and tooth kind and adds the summed binmaterial price, and text
 * turns database values into display strings.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data.SqlClient;
using DentalLibrary.currentException;

namespace DentalLibrary.order
{
    /// <summary>
    /// 订单查询：reads the orders that match a search condition. The condition is the text the
    /// search form builds ("AND e.area LIKE ... "), over mechanic e, hospital h (h.name = e.hname)
    /// and mprocedure mp (mp.mid = e.id).
    /// </summary>
    public class OrderDB
    {
        /// <summary>
        /// WHERE 1 = 1 lets the condition start with AND; the LEFT JOIN to mprocedure can give one
        /// id several rows, which the outer IN (...) reduces to one match per order.
        /// </summary>
        private const string MATCHING_ORDER_IDS = "SELECT e.id FROM mechanic e " +
            "LEFT JOIN hospital h ON h.name = e.hname " +
            "LEFT JOIN mprocedure mp ON mp.mid = e.id WHERE 1 = 1 ";
        // Orders are read by id in batches of this size, within SQL Server's parameter limit.
        private const int ID_BATCH = 500;

        private ConnectionInit connInit;

        public OrderDB(ConnectionInit connInit)
        {
            this.connInit = connInit;
        }

        /// <summary>
        /// 符合条件的订单数
        /// </summary>
        public int getOrderCount(string sqlCondition)
        {
            try
            {
                using (SqlConnection con = connInit.getConnection())
                {
                    SqlCommand cmd = connInit.getCommand();
                    cmd.Connection = con;
                    // Counting mechanic rows whose id is in the list counts each order once,
                    // however many mprocedure rows it joined.
                    cmd.CommandText = "SELECT COUNT(*) FROM mechanic WHERE id IN (" + MATCHING_ORDER_IDS + sqlCondition + ")";
                    con.Open();
                    return Convert.ToInt32(cmd.ExecuteScalar());
                }
            }
            catch (Exception e)
            {
                CurrentException.throwsSelectException(e);
                // Reached only if throwsSelectException returns; the count is then 0.
                return 0;
            }
        }

        /// <summary>
        /// 一页订单 (OrderDetail): page pageNo (from 1) of eachRecords orders, sorted by orderBy
        /// (an ORDER BY list over mechanic e; the order id when empty).
        /// </summary>
        public ArrayList selectOrdersInfoList(int pageNo, int eachRecords, string sqlCondition, string orderBy)
        {
            // Every matching id is read each time and the page is cut out of that list.
            List<string> ids = selectOrderIds(sqlCondition, orderBy);
            // A pageNo of 0 or less is read as page 1. Example: pageNo 3 and eachRecords 20 give
            // first 40.
            int first = Math.Max(pageNo - 1, 0) * eachRecords;
            if (first >= ids.Count)
            {
                return new ArrayList();
            }
            // With 45 ids and first 40, the page is GetRange(40, 5), the last five orders.
            return selectOrders(ids.GetRange(first, Math.Min(eachRecords, ids.Count - first)));
        }

        /// <summary>
        /// 导出的订单 (OrderDetail): every matching order.
        /// </summary>
        public ArrayList selectExportOrdersInfoList(string sqlCondition, string orderBy)
        {
            return selectOrders(selectOrderIds(sqlCondition, orderBy));
        }

        /// <summary>
        /// 产品列表: the tooth kinds in the matching orders, by name.
        /// </summary>
        public ArrayList getProdutList(string sqlCondition)
        {
            ArrayList products = new ArrayList();
            try
            {
                using (SqlConnection con = connInit.getConnection())
                {
                    SqlCommand cmd = connInit.getCommand();
                    cmd.Connection = con;
                    // Tooth kinds are read from the products of every matching order; NULL kinds
                    // are left out and the rest come sorted and without repeats.
                    cmd.CommandText = "SELECT DISTINCT d.toothkind FROM mdetail d WHERE d.mid IN (" + MATCHING_ORDER_IDS + sqlCondition + ") " +
                        "AND d.toothkind IS NOT NULL ORDER BY d.toothkind";
                    con.Open();
                    using (SqlDataReader rd = cmd.ExecuteReader())
                    {
                        while (rd.Read())
                        {
                            products.Add(rd[0].ToString());
                        }
                    }
                }
            }
            catch (Exception e)
            {
                CurrentException.throwsSelectException(e);
            }
            return products;
        }

        /// <summary>
        /// 按地区统计 (OrderStatDetail), counts and prices in the order of products.
        /// </summary>
        public ArrayList getOrderStatByArea(ArrayList products, string sqlCondition)
        {
            return getOrderStat(products, sqlCondition, false, false);
        }

        /// <summary>
        /// 按医院统计 (OrderStatDetail), one per hospital and area.
        /// </summary>
        public ArrayList getOrderStatByHospital(ArrayList products, string sqlCondition)
        {
            return getOrderStat(products, sqlCondition, true, false);
        }

        /// <summary>
        /// 按医生统计 (OrderStatDetail), one per doctor, hospital and area.
        /// </summary>
        public ArrayList getOrderStatByDoctor(ArrayList products, string sqlCondition)
        {
            return getOrderStat(products, sqlCondition, true, true);
        }

        /// <summary>
        /// The SQL always groups by area, hospital, doctor and tooth kind; byHospital and byDoctor
        /// decide which of these form the key under which rows are merged here.
        /// </summary>
        private ArrayList getOrderStat(ArrayList products, string sqlCondition, bool byHospital, bool byDoctor)
        {
            ArrayList stats = new ArrayList();
            Dictionary<string, OrderStatDetail> statByKey = new Dictionary<string, OrderStatDetail>();
            try
            {
                using (SqlConnection con = connInit.getConnection())
                {
                    SqlCommand cmd = connInit.getCommand();
                    cmd.Connection = con;
                    // SUM(d.price) is NULL when every price in a group is NULL, which is read as 0
                    // below.
                    cmd.CommandText = "SELECT e.area, e.hname, e.dname, d.toothkind, COUNT(d.id), SUM(d.price) " +
                        "FROM mechanic e JOIN mdetail d ON d.mid = e.id " +
                        "WHERE e.id IN (" + MATCHING_ORDER_IDS + sqlCondition + ") " +
                        "GROUP BY e.area, e.hname, e.dname, d.toothkind ORDER BY e.area, e.hname, e.dname";
                    con.Open();
                    using (SqlDataReader rd = cmd.ExecuteReader())
                    {
                        while (rd.Read())
                        {
                            string area = rd[0].ToString();
                            string hospital = byHospital ? rd[1].ToString() : "";
                            string doctor = byDoctor ? rd[2].ToString() : "";
                            // Fields left out are "", so for the area view every row of an area
                            // falls under one key. The newline keeps "a"+"bc" and "ab"+"c" apart.
                            string key = area + "\n" + hospital + "\n" + doctor;
                            OrderStatDetail stat;
                            if (!statByKey.TryGetValue(key, out stat))
                            {
                                // A new stat gets products.Count as its size, and its
                                // productsCount and productsPrice are indexed by a kind's position
                                // in products. Stats are listed in first-seen order, which follows
                                // the ORDER BY on area, hospital and doctor.
                                stat = new OrderStatDetail(area, hospital, doctor, products.Count);
                                statByKey.Add(key, stat);
                                stats.Add(stat);
                            }
                            // A tooth kind not in products adds nothing, though its row can still
                            // create an empty stat for its key.
                            int index = products.IndexOf(rd[3].ToString());
                            if (index >= 0)
                            {
                                stat.productsCount[index] += Convert.ToInt32(rd[4]);
                                stat.productsPrice[index] += rd.IsDBNull(5) ? 0.0 : Convert.ToDouble(rd[5]);
                            }
                        }
                    }
                }
            }
            catch (Exception e)
            {
                CurrentException.throwsSelectException(e);
            }
            return stats;
        }

        private List<string> selectOrderIds(string sqlCondition, string orderBy)
        {
            List<string> ids = new List<string>();
            try
            {
                using (SqlConnection con = connInit.getConnection())
                {
                    SqlCommand cmd = connInit.getCommand();
                    cmd.Connection = con;
                    // The outer query over mechanic e gives each id once and lets orderBy name any
                    // column of e; an empty orderBy sorts by e.id.
                    cmd.CommandText = "SELECT e.id FROM mechanic e WHERE e.id IN (" + MATCHING_ORDER_IDS + sqlCondition + ") " +
                        "ORDER BY " + (string.IsNullOrEmpty(orderBy) ? "e.id" : orderBy);
                    con.Open();
                    using (SqlDataReader rd = cmd.ExecuteReader())
                    {
                        while (rd.Read())
                        {
                            ids.Add(rd[0].ToString());
                        }
                    }
                }
            }
            catch (Exception e)
            {
                // If this call returns, the ids read so far are used.
                CurrentException.throwsSelectException(e);
            }
            return ids;
        }

        // The orders with these ids, in the same order, each with its products.
        private ArrayList selectOrders(List<string> ids)
        {
            ArrayList orders = new ArrayList();
            Dictionary<string, OrderDetail> orderById = new Dictionary<string, OrderDetail>();
            try
            {
                using (SqlConnection con = connInit.getConnection())
                {
                    // One connection serves every batch, and each reader is closed by its using
                    // block before the next command runs on it.
                    con.Open();
                    for (int start = 0; start < ids.Count; start += ID_BATCH)
                    {
                        // Example: 1200 ids give batches of 500, 500 and 200, each sent as that
                        // many parameters.
                        List<string> batch = ids.GetRange(start, Math.Min(ID_BATCH, ids.Count - start));
                        readOrders(con, batch, orderById);
                        // readOrders must run first: readProducts skips mdetail rows whose order
                        // is not yet in orderById.
                        readProducts(con, batch, orderById);
                    }
                }
                // The IN queries return rows in no set order, so the result is rebuilt in the
                // order of ids; an id with no order row is skipped.
                foreach (string id in ids)
                {
                    OrderDetail order;
                    if (orderById.TryGetValue(id, out order))
                    {
                        if (order.products.Count == 0)
                        {
                            // An order without products gets one empty ProductDetail, so it still
                            // yields one row per product.
                            order.products.Add(new ProductDetail());
                        }
                        orders.Add(order);
                    }
                }
            }
            catch (Exception e)
            {
                CurrentException.throwsSelectException(e);
            }
            return orders;
        }

        private SqlCommand batchCommand(SqlConnection con, string sqlBeforeIds, List<string> ids, string sqlAfterIds)
        {
            SqlCommand cmd = connInit.getCommand();
            cmd.Connection = con;
            string names = "";
            for (int i = 0; i < ids.Count; i++)
            {
                string name = "@orderId" + i;
                cmd.Parameters.AddWithValue(name, ids[i]);
                names += (i > 0 ? ", " : "") + name;
            }
            cmd.CommandText = sqlBeforeIds + names + sqlAfterIds;
            return cmd;
        }

        private void readOrders(SqlConnection con, List<string> ids, Dictionary<string, OrderDetail> orderById)
        {
            // The customer type comes from the hospital of the same name; MAX picks one value when
            // several hospitals share that name.
            SqlCommand cmd = batchCommand(con, "SELECT e.id, e.factureno, e.hname, e.dname, e.pname, e.area, " +
                "e.acceptdate, e.deliverdate, e.finishdate, e.sendtime, e.countdate, e.sendman, e.boxno, e.customnum, " +
                "(SELECT MAX(h.cuskind) FROM hospital h WHERE h.name = e.hname) AS cuskind, " +
                "e.ispersonal, e.finished, e.trystate, e.redokind, e.iscancel, e.isfree, e.sub, e.needsend " +
                "FROM mechanic e WHERE e.id IN (", ids, ")");
            using (SqlDataReader rd = cmd.ExecuteReader())
            {
                while (rd.Read())
                {
                    OrderDetail order = new OrderDetail();
                    order.id = text(rd[0]);
                    order.factureNo = text(rd[1]);
                    order.hospital = text(rd[2]);
                    order.doctor = text(rd[3]);
                    order.patient = text(rd[4]);
                    order.area = text(rd[5]);
                    order.acceptDate = text(rd[6]);
                    order.deliverDate = text(rd[7]);
                    order.finishDate = text(rd[8]);
                    order.sendTime = text(rd[9]);
                    order.countDate = text(rd[10]);
                    order.sendman = text(rd[11]);
                    order.boxNo = text(rd[12]);
                    order.customNum = text(rd[13]);
                    order.customerType = text(rd[14]);
                    order.isPersonal = text(rd[15]);
                    order.finished = text(rd[16]);
                    order.tryState = text(rd[17]);
                    order.redoKind = text(rd[18]);
                    order.isCancel = text(rd[19]);
                    order.isFree = text(rd[20]);
                    order.sub = text(rd[21]);
                    order.needSend = text(rd[22]);
                    // The key is the id as text, as selectOrders looks it up; a repeated id
                    // replaces the earlier order.
                    orderById[order.id] = order;
                }
            }
        }

        // One ProductDetail per order and tooth kind, in the order the kinds were entered.
        private void readProducts(SqlConnection con, List<string> ids, Dictionary<string, OrderDetail> orderById)
        {
            // Keys are order id and tooth kind joined by a newline; the binmaterial read below
            // looks products up by the same key.
            Dictionary<string, ProductDetail> productByKey = new Dictionary<string, ProductDetail>();
            // ORDER BY mid, id keeps an order's kinds and teeth in the order their rows were
            // entered.
            SqlCommand cmd = batchCommand(con, "SELECT id, mid, toothkind, tposition, color, price, material " +
                "FROM mdetail WHERE mid IN (", ids, ") ORDER BY mid, id");
            using (SqlDataReader rd = cmd.ExecuteReader())
            {
                while (rd.Read())
                {
                    OrderDetail order;
                    if (!orderById.TryGetValue(text(rd[1]), out order))
                    {
                        continue;
                    }
                    string key = order.id + "\n" + text(rd[2]);
                    ProductDetail product;
                    if (!productByKey.TryGetValue(key, out product))
                    {
                        product = new ProductDetail();
                        product.productId = text(rd[0]);
                        product.productName = text(rd[2]);
                        // Price comes from the first row of a kind; later rows of that kind leave
                        // it as it is.
                        product.price = text(rd[5]);
                        productByKey.Add(key, product);
                        order.products.Add(product);
                    }
                    // Each mdetail row of a kind adds one to count and its tooth, if any. Example:
                    // crown rows for teeth 11 and 12, both color A2, give count 2, teeth [11, 12]
                    // and color "A2".
                    product.count++;
                    addText(product.teeth, text(rd[3]));
                    product.color = joinDistinct(product.color, text(rd[4]));
                    product.material = joinDistinct(product.material, text(rd[6]));
                }
            }
            // Metal costs are summed per order and product name and set on the product whose tooth
            // kind has that name; sums with no such product are dropped.
            cmd = batchCommand(con, "SELECT mid, proname, SUM(msub) FROM binmaterial WHERE mid IN (", ids, ") GROUP BY mid, proname");
            using (SqlDataReader rd = cmd.ExecuteReader())
            {
                while (rd.Read())
                {
                    ProductDetail product;
                    if (productByKey.TryGetValue(text(rd[0]) + "\n" + text(rd[1]), out product))
                    {
                        product.metalPrice = text(rd[2]);
                    }
                }
            }
        }

        /// <summary>
        /// Empty tooth positions are not added.
        /// </summary>
        private static void addText(ArrayList list, string value)
        {
            if (value != "")
            {
                list.Add(value);
            }
        }

        /// <summary>
        /// Example: joined "A2,A3" with value "A3" stays "A2,A3"; with "B1" it becomes "A2,A3,B1";
        /// an empty joined becomes the value itself. An empty value leaves joined unchanged.
        /// </summary>
        private static string joinDistinct(string joined, string value)
        {
            if (value == "" || Array.IndexOf(joined.Split(','), value) >= 0)
            {
                return joined;
            }
            return joined == "" ? value : joined + "," + value;
        }

        // Dates as "yyyy-MM-dd HH:mm", money without trailing zeros, NULL as "".
        internal static string text(object value)
        {
            // NULL columns read as "", so callers can compare against "" without null checks.
            if (value == null || value is DBNull)
            {
                return "";
            }
            if (value is DateTime)
            {
                // Example: a datetime of 2:05 pm gives its date followed by "14:05"; seconds are
                // dropped.
                return ((DateTime)value).ToString("yyyy-MM-dd HH:mm");
            }
            if (value is decimal)
            {
                // Example: 12.50 gives "12.5" and 30.00 gives "30".
                return ((decimal)value).ToString("0.##");
            }
            // Any other value, such as an int id or char text, is trimmed of padding.
            return value.ToString().Trim();
        }
    }
}
