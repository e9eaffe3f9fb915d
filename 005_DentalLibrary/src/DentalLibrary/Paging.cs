namespace DentalLibrary
{
    /// <summary>
    /// 分页：the current page of a result and the window of up to ten page links around it
    /// (pages 1-10, 11-20, ...).
    /// </summary>
    public class Paging
    {
        private const int LINKS = 10;

        private int pageNo = 1;
        private int pages = 0;

        /// <summary>
        /// 设置页码: pageNo is kept within 1 and the page count of recordsCount records at
        /// eachRecords a page.
        /// </summary>
        public void setPageNum(int pageNo, int recordsCount, int eachRecords)
        {
            pages = eachRecords > 0 ? (recordsCount + eachRecords - 1) / eachRecords : 0;
            if (pageNo > pages)
            {
                pageNo = pages;
            }
            this.pageNo = pageNo < 1 ? 1 : pageNo;
        }

        public int getPageNo()
        {
            return pageNo;
        }

        /// <summary>
        /// 总页数 (0 when there are no records)
        /// </summary>
        public int getPages()
        {
            return pages;
        }

        /// <summary>
        /// The first page of the window the current page is in.
        /// </summary>
        public int getFirstPage()
        {
            return (pageNo - 1) / LINKS * LINKS + 1;
        }

        /// <summary>
        /// The last page of that window; below the first page when there are no pages.
        /// </summary>
        public int getLastPage()
        {
            int last = getFirstPage() + LINKS - 1;
            return last > pages ? pages : last;
        }
    }
}
