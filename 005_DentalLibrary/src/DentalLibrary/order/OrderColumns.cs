namespace DentalLibrary.order
{
    /// <summary>
    /// 订单查询的列：the columns the order search and export can show, by index. The index is
    /// what the column settings (config.xml, "1,2,3") store; the last column is the tooth chart,
    /// which the search grid draws as a picture.
    /// </summary>
    public class OrderColumns
    {
        public const string ORDER_HOSPITAL = "医院";
        public const string ORDER_AREA = "地区";
        public const string ORDER_DOCTOR = "医生";

        /// <summary>
        /// Column captions and kinds: "O" an order value, "P" a value of one product of the order.
        /// Indexes 8 and 27 are the unit prices, which the search hides from users without the
        /// price right.
        /// </summary>
        public static readonly OrderColumnInfo[] columnInfoAll = new OrderColumnInfo[] {
            new OrderColumnInfo("订单ID", "O"),         // 0
            new OrderColumnInfo("订单号", "O"),         // 1
            new OrderColumnInfo(ORDER_HOSPITAL, "O"),   // 2
            new OrderColumnInfo(ORDER_DOCTOR, "O"),     // 3
            new OrderColumnInfo("患者", "O"),           // 4
            new OrderColumnInfo(ORDER_AREA, "O"),       // 5
            new OrderColumnInfo("产品", "P"),           // 6
            new OrderColumnInfo("数量", "P"),           // 7
            new OrderColumnInfo("单价", "P"),           // 8
            new OrderColumnInfo("颜色", "P"),           // 9
            new OrderColumnInfo("牙位", "P"),           // 10
            new OrderColumnInfo("材料", "P"),           // 11
            new OrderColumnInfo("收模时间", "O"),       // 12
            new OrderColumnInfo("预交货时间", "O"),     // 13
            new OrderColumnInfo("制作完成时间", "O"),   // 14
            new OrderColumnInfo("实际发货时间", "O"),   // 15
            new OrderColumnInfo("扫描时间", "O"),       // 16
            new OrderColumnInfo("业务员", "O"),         // 17
            new OrderColumnInfo("盒号", "O"),           // 18
            new OrderColumnInfo("客户号", "O"),         // 19
            new OrderColumnInfo("客户类型", "O"),       // 20
            new OrderColumnInfo("私人/单位", "O"),      // 21
            new OrderColumnInfo("交货", "O"),           // 22
            new OrderColumnInfo("试戴", "O"),           // 23
            new OrderColumnInfo("返工", "O"),           // 24
            new OrderColumnInfo("退货", "O"),           // 25
            new OrderColumnInfo("免费", "O"),           // 26
            new OrderColumnInfo("金属价格", "P"),       // 27
            new OrderColumnInfo("小计", "O"),           // 28
            new OrderColumnInfo("牙位图", "P")          // 29, drawn as a picture
        };

        /// <summary>
        /// The captions of columnInfoAll, in the same order.
        /// </summary>
        public static readonly string[] columnAll = captions();

        /// <summary>
        /// The text of every column for one product row of an order, indexed like columnAll.
        /// </summary>
        public string[] orderDetailAll(OrderDetail order, ProductDetail product)
        {
            string[] data = new string[columnInfoAll.Length];
            data[0] = order.id;
            data[1] = order.factureNo;
            data[2] = order.hospital;
            data[3] = order.doctor;
            data[4] = order.patient;
            data[5] = order.area;
            data[6] = product.productName;
            data[7] = product.productName == "" ? "" : product.count.ToString();
            data[8] = product.price;
            data[9] = product.color;
            data[10] = product.getTNo().Replace("/", ",");
            data[11] = product.material;
            data[12] = order.acceptDate;
            data[13] = order.deliverDate;
            data[14] = order.finishDate;
            data[15] = order.sendTime;
            data[16] = order.countDate;
            data[17] = order.sendman;
            data[18] = order.boxNo;
            data[19] = order.customNum;
            data[20] = order.customerType;
            // ispersonal 0 is a private order, 1 a company one.
            data[21] = order.isPersonal == "0" ? "私人" : (order.isPersonal == "1" ? "单位" : "");
            data[22] = order.finished == "1" || order.finished == "5" ? "已交货" : "未交货";
            data[23] = tryStateText(order.tryState);
            data[24] = redoText(order.finished, order.redoKind);
            data[25] = order.isCancel == "1" ? "退货" : "";
            data[26] = order.isFree == "1" ? "免费" : "收费";
            data[27] = product.metalPrice;
            data[28] = order.sub;
            data[29] = product.getTNo();
            return data;
        }

        // trystate: 0 no try-in, 1 before, 2 during, 3 back from the try-in.
        private static string tryStateText(string tryState)
        {
            switch (tryState)
            {
                case "0": return "非试戴";
                case "1": return "试戴前";
                case "2": return "试戴中";
                case "3": return "试戴返回";
                default: return "";
            }
        }

        // finished 4 and 5 mark a reworked order; redokind 0 is a repair, 1 a remake.
        private static string redoText(string finished, string redoKind)
        {
            int state;
            if (!int.TryParse(finished, out state) || state < 4)
            {
                return "首次";
            }
            return redoKind == "1" ? "重做" : "返修";
        }

        private static string[] captions()
        {
            string[] names = new string[columnInfoAll.Length];
            for (int i = 0; i < names.Length; i++)
            {
                names[i] = columnInfoAll[i].ToString();
            }
            return names;
        }
    }

    /// <summary>
    /// One column of the order search: its caption and whether it is an order ("O") or a
    /// product ("P") value.
    /// </summary>
    public class OrderColumnInfo
    {
        private string caption;
        private string detailType;

        public OrderColumnInfo(string caption, string detailType)
        {
            this.caption = caption;
            this.detailType = detailType;
        }

        public string getDetailType()
        {
            return detailType;
        }

        public override string ToString()
        {
            return caption;
        }
    }
}
